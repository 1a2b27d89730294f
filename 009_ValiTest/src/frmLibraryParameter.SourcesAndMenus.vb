' Fills and filters the two parameter list boxes on the library form, and handles the menu
' commands that load, save and export parameter groups. The working group (aParameterWorkingOn)
' appears in lstWorkingOn and the comparison source (aParameterSource) appears in lstSource. Each
' list shows all, matched or unmatched entries according to its option buttons, where matched
' means QAFlag is True. Loading a comparison source, from an XML library or a database file, goes
' through WhenWorkingOnGroupChanged, which marks matches and then redraws both lists. Save-as
' writes exactly what lstWorkingOn currently shows, and the export copies a template database and
' inserts one row per parameter plus one row per alias. Option Compare Text makes string
' comparisons with = in this file ignore case.
Option Compare Text

Imports EltaTix
Imports EltaTix.clsEpiDateTime
Imports EltaTix.clsHaveColumns
Imports EltaTix.clsObservation
Imports EltaTix.clsParameter
Imports EltaTix.clsPoint
Imports EltaTix.clsParameterType

Imports System.Math
Imports System.Double
Imports System.Collections
Imports System.Data.OleDb

Partial Public Class frmLibraryParameter
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
#End Region

#Region " Variables and property "

    '===== Class level variables to hold the group being worked on

#End Region

#Region " Methods "
    ''' <summary>
    ''' display the pre-selected parameter onto a list box
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ShowParametersFromDB()
        ' Nothing is redrawn while blnStartSyn is False, so the list and its caption counts keep
        ' their previous contents until a later call finds the flag set.
        If Not blnStartSyn Then Exit Sub
        Try
            Dim i As Integer
            Dim intTotal As Integer
            Dim intTotalQAFlagTrue As Integer '----- used to count the amount of parameter with same QAFlag
            ' Stays -1 unless the earlier selection is found again; assigning -1 to SelectedIndex
            ' at the end leaves the list with no selection.
            Dim intCurrentSelectedIndex As Integer = -1
            Dim strSelectedObjName As String = ""
            intTotal = aParameterWorkingOn.Count
            ' With an empty working group the list is cleared and every count caption shows zero.
            If intTotal = 0 Then
                lstWorkingOn.Items.Clear()
                Me.optShowAllP_DB.Text = " All (0)"
                Me.optShowMP_DB.Text = " Matched (0)"
                Me.optShowUMP_DB.Text = " Unmatched (0)"
                Exit Sub
            End If
            ' Layout stays suspended while the list is rebuilt, and the Finally block resumes it
            ' whichever way the Try is left.
            Me.SuspendLayout()
            intCurrentSelectedIndex = -1
            strSelectedObjName = ""
            ' The selected item's text is captured before Clear, because clearing discards both
            ' the items and the selection; that text is the only key used to find the item again.
            If lstWorkingOn.SelectedIndex <> -1 Then
                strSelectedObjName = lstWorkingOn.Items.Item(lstWorkingOn.SelectedIndex).ToString
            End If
            lstWorkingOn.Items.Clear()
            intTotalQAFlagTrue = 0 '----- initialization
            ' Every branch walks the whole collection and counts QAFlag=True entries, even when it
            ' lists only some of them, so the captions report totals for the full working group
            ' rather than the filtered view. If no option is checked, nothing is listed and the
            ' Matched caption shows 0.
            If Me.optShowAllP_DB.Checked Then
                Me.lstWorkingOn.ForeColor = Color.Black
                For i = 0 To intTotal - 1
                    If aParameterWorkingOn(i).QAFlag = True Then intTotalQAFlagTrue += 1
                    lstWorkingOn.Items.Add(aParameterWorkingOn(i))
                Next
            ElseIf Me.optShowMP_DB.Checked Then
                ' Blue text marks the matched-only view and red text marks the unmatched-only
                ' view, so the colour shows which filter is active.
                Me.lstWorkingOn.ForeColor = Color.Blue
                For i = 0 To intTotal - 1
                    If aParameterWorkingOn(i).QAFlag = True Then
                        intTotalQAFlagTrue += 1
                        lstWorkingOn.Items.Add(aParameterWorkingOn(i))
                    End If
                Next
            ElseIf Me.optShowUMP_DB.Checked Then
                Me.lstWorkingOn.ForeColor = Color.Red
                For i = 0 To intTotal - 1
                    If aParameterWorkingOn(i).QAFlag = True Then
                        intTotalQAFlagTrue += 1
                    Else
                        lstWorkingOn.Items.Add(aParameterWorkingOn(i))
                    End If
                Next
            End If

            ' Example: 5 parameters of which 2 have QAFlag True give " All (5)", " Matched (2)"
            ' and " Unmatched (3)" whichever view is active; in the Matched view the list itself
            ' holds just those 2.
            Me.optShowAllP_DB.Text = " All (" & intTotal & ")"
            Me.optShowMP_DB.Text = " Matched (" & intTotalQAFlagTrue & ")"
            Me.optShowUMP_DB.Text = " Unmatched (" & intTotal - intTotalQAFlagTrue & ")"

            '===== add highlight effect to the previously selected item==========================
            '***** re-select previous selected item --------------------
            If Len(strSelectedObjName) <> 0 Then
                For i = 0 To lstWorkingOn.Items.Count - 1
                    ' Under Option Compare Text this = ignores case, so "Benzene" and "BENZENE"
                    ' match. The first item with that text wins, and if the old item is filtered
                    ' out of the new view, the selection ends up cleared.
                    If strSelectedObjName = lstWorkingOn.Items(i).ToString Then
                        intCurrentSelectedIndex = i
                        Exit For
                    End If
                Next i
            End If
            lstWorkingOn.SelectedIndex = intCurrentSelectedIndex
        Catch ex As Exception
            ' Err.Description and Err.Number reflect the exception just caught, so the box shows
            ' its message with the number in the title.
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.ResumeLayout()
        End Try
    End Sub


    ''' <summary>
    ''' display all parameter in the valitest parameter library on the listbox-besides
    ''' </summary>
    ''' <remarks> In addition to display the parameter, this sub will display the parameter matched with source parameter </remarks>
    Private Sub ShowParametersFromLib()
        ' Mirrors ShowParametersFromDB for aParameterSource, lstSource and the _Lib option
        ' buttons, with the same blnStartSyn guard and the same empty-collection reset of the
        ' captions.
        If Not blnStartSyn Then Exit Sub
        Try
            Dim i As Integer, intTotal As Integer
            Dim intTotalQAFlagTrue As Integer '----- used to count the amount of parameter with same QAFlag
            Dim intCurrentSelectedIndex As Integer = -1
            Dim strSelectedObjName As String = ""
            intTotal = aParameterSource.Count
            If intTotal = 0 Then
                lstSource.Items.Clear()
                Me.optShowALLP_Lib.Text = " All (0)"
                Me.optShowMP_Lib.Text = " Matched (0)"
                Me.optShowUMP_Lib.Text = " Unmatched (0)"
                Exit Sub
            End If
            Me.SuspendLayout()
            intCurrentSelectedIndex = -1
            strSelectedObjName = ""
            If lstSource.SelectedIndex <> -1 Then
                strSelectedObjName = lstSource.Items.Item(lstSource.SelectedIndex).ToString
            End If
            lstSource.Items.Clear()
            intTotalQAFlagTrue = 0 '----- Initialization
            ' As in the working view, the full source collection is scanned in every branch, so
            ' the Matched and Unmatched captions count all source entries rather than the
            ' displayed subset.
            If Me.optShowALLP_Lib.Checked Then
                Me.lstSource.ForeColor = Color.Black
                For i = 0 To intTotal - 1
                    If aParameterSource(i).QAFlag = True Then intTotalQAFlagTrue += 1
                    Me.lstSource.Items.Add(aParameterSource(i))
                Next
            ElseIf Me.optShowMP_Lib.Checked Then
                Me.lstSource.ForeColor = Color.Blue
                For i = 0 To intTotal - 1
                    If aParameterSource(i).QAFlag = True Then
                        intTotalQAFlagTrue += 1
                        Me.lstSource.Items.Add(aParameterSource(i))
                    End If
                Next
            ElseIf Me.optShowUMP_Lib.Checked Then
                Me.lstSource.ForeColor = Color.Red
                For i = 0 To intTotal - 1
                    If aParameterSource(i).QAFlag = True Then
                        intTotalQAFlagTrue += 1
                    Else
                        Me.lstSource.Items.Add(aParameterSource(i))
                    End If
                Next
            End If

            ' The Unmatched count is derived rather than counted: the total minus the QAFlag=True
            ' entries. For example, 8 sources with 3 matched show " Unmatched (5)".
            Me.optShowALLP_Lib.Text = " All (" & intTotal & ")"
            Me.optShowMP_Lib.Text = " Matched (" & intTotalQAFlagTrue & ")"
            Me.optShowUMP_Lib.Text = " Unmatched (" & intTotal - intTotalQAFlagTrue & ")"

            '===== add highlight effect to the previously selected item==========================
            '***** re-select previous selected item --------------------
            If Len(strSelectedObjName) <> 0 Then
                For i = 0 To lstSource.Items.Count - 1
                    ' ToLower on both sides gives the same case-insensitive match that Option
                    ' Compare Text already provides for the other list.
                    If strSelectedObjName.ToLower = lstSource.Items(i).ToString.ToLower Then
                        intCurrentSelectedIndex = i
                        Exit For
                    End If
                Next i
            End If
            '*****
            lstSource.SelectedIndex = intCurrentSelectedIndex
            '*****
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.ResumeLayout()
        End Try
    End Sub

    Private Sub chkCompare_P_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCompare_P.CheckedChanged
        ' Toggling the compare check box recomputes matches and redraws both lists through the
        ' same path used after a new source is loaded.
        WhenWorkingOnGroupChanged()
    End Sub

    Private Sub WhenWorkingOnGroupChanged()
        Try
            ' Both display routines filter and count by QAFlag, so marking runs first and they
            ' read the flags as they stand after it. An exception escaping MarkMatchedParameter
            ' skips both redraws and is reported once here.
            MarkMatchedParameter()
            ShowParametersFromDB()
            ShowParametersFromLib()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region " Menu events "

    ''' <summary>
    ''' read a parameter library from the harddisk into validtest
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub cmnuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuOpen.Click
        Try
            Dim oGroupOperation As clsGroupOperation
            '----- check save before opening a new file-----------------
            If Not AskIfSave() Then Exit Sub

            '----- set the initial parameter for open file dialog----------
            With Me.OpenFileDialog1
                ' The dialogs in this file start in the folder given by
                ' g_objAiFolder.SelectFolder, and FileName is blanked so no earlier choice is
                ' preselected.
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open Library"
                .Filter = "Library file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If OpenFileDialog1.ShowDialog = DialogResult.OK Then                'to see how the file is selected by the user
                ' A chosen path that no longer exists ends the command silently, with no message
                ' and no change to the working group.
                If Not System.IO.File.Exists(Me.OpenFileDialog1.FileName) Then
                    Exit Sub
                Else
                    Call ResetCurrentDirectory_AfterFileReturned(Me.OpenFileDialog1.FileName, False)
                    oGroupOperation = New EltaTix.clsGroupOperation        'new instance of the group operation
                    ' The reader is handed aParameterWorkingOn to populate from the chosen file. A
                    ' False result stops here, before the path, the message log or the change flag
                    ' are touched.
                    If oGroupOperation.ReadParameterGroupAndPopulateArrayList(OpenFileDialog1.FileName, aParameterWorkingOn) = False Then
                        MessageBox.Show("Could not open the Library file" & vbCrLf _
                        & Me.OpenFileDialog1.FileName, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                    PopulateWorkingOnListBox()
                    ' The path is recorded only after the list has been repopulated, and the
                    ' change flag is cleared last so the newly loaded group starts out unmodified.
                    Me.WorkingOnGroupPath = OpenFileDialog1.FileName
                    Me.InsertMessage("Selected Library file path: " & Me.WorkingOnGroupPath, False)
                    TabControl1.SelectedIndex = 0 '----- shift to the left tab
                    WorkingOnGroupHasBeenChanged = False
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' save a parameter library
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub cmnuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSave.Click
        Try
            Dim res As DialogResult
            ' Answering No leaves the group as it is; only Yes reaches SaveWorkingOnGroup. The
            ' dialog caption comes from EPI_ProductName_VT.
            res = MessageBox.Show("Do you want to save the change?", EPI_ProductName_VT, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If res = DialogResult.No Then Exit Sub
            SaveWorkingOnGroup()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    '===== save the parameters with the same QAFlag under a different group name=========
    Private Sub cmnuSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSaveAs.Click
        ' The Save As and Save As New Group menu items share one routine, so they behave
        ' identically.
        SaveCurrentGroupAs()
    End Sub

    Private Sub cmnuSaveAsNewGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSaveAsNewGroup.Click
        SaveCurrentGroupAs()
    End Sub

    ''' <summary>
    ''' save current working group as a new group
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SaveCurrentGroupAs()
        Try
            Dim alParameter As ArrayList
            Dim intID As Integer
            Dim strFullPath As String, strSaveDialogTitle As String
            Dim strType As String
            strSaveDialogTitle = "" : strType = ""
            ' The dialog title follows whichever option button is checked. Later checks override
            ' earlier ones, and with none checked the title stays empty.
            If optShowMP_DB.Checked = True Then
                strSaveDialogTitle = "Save matched parameter as a new Parameter Group"
            End If
            If optShowAllP_DB.Checked = True Then
                strSaveDialogTitle = "Save all parameter as a new Parameter Group"
            End If
            If optShowUMP_DB.Checked = True Then
                strSaveDialogTitle = "Save unmatched parameter as a new Parameter Group"
            End If
            With SaveFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = strSaveDialogTitle
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With
            If SaveFileDialog1.ShowDialog = DialogResult.OK Then
                Call ResetCurrentDirectory_AfterFileReturned(Me.SaveFileDialog1.FileName, False)
                strFullPath = SaveFileDialog1.FileName
                '--- add parameters with same QAFlag into new arraylist---------
                alParameter = New ArrayList
                alParameter.Clear()
                ' The new group is built from lstWorkingOn.Items, not from aParameterWorkingOn, so
                ' it holds exactly the entries of the current view: all, matched or unmatched.
                ' Example: with 10 parameters, 4 matched and the Matched view shown, the saved
                ' file gets those 4.
                For intID = 0 To lstWorkingOn.Items.Count - 1
                    alParameter.Add(lstWorkingOn.Items.Item(intID))
                Next
                ' Only a True result from SaveParameterGroupSingle is logged; a False result
                ' produces no message here.
                If SaveParameterGroupSingle(alParameter, True, strFullPath) = True Then
                    InsertMessage("Parameter Group saved as :" & strFullPath, False)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Could not save the Parameter Group " & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads a second XML group into aParameterSource as the reference the working group is
    ''' compared against, then re-runs matching so both lists and their counts reflect the new
    ''' source.
    ''' </summary>
    Private Sub mnuReadFromLibrary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReadFromLibrary.Click
        '----- the first group is the one working on

        '----- the second will be considered as a standard

        Try
            Dim oGroupOperation As clsGroupOperation
            '----- check save before opening a new file-----------------
            If Not AskIfSave() Then Exit Sub
            With Me.OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open another group"
                .Filter = "Library file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If OpenFileDialog1.ShowDialog = DialogResult.OK Then             'to see how the file is selected by the user
                If Not System.IO.File.Exists(OpenFileDialog1.FileName) Then
                    Exit Sub
                Else
                    Call ResetCurrentDirectory_AfterFileReturned(Me.OpenFileDialog1.FileName, False)
                    ' The right tab is brought forward before reading, so it is shown even when
                    ' the read fails.
                    TabControl1.SelectedIndex = 1 '----- shift to the right tab

                    oGroupOperation = New EltaTix.clsGroupOperation        'new instance of the group operation

                    ' On success the source list is repopulated, the path is stored and logged,
                    ' and WhenWorkingOnGroupChanged marks matches and redraws. On failure the
                    ' error is both shown and logged, with True as InsertMessage's second argument
                    ' instead of the False used for successes.
                    If oGroupOperation.ReadParameterGroupAndPopulateArrayList(OpenFileDialog1.FileName, aParameterSource) = True Then
                        PopulateOtherSourceListBox()
                        Me.CurrentExternalSourcePath = OpenFileDialog1.FileName
                        Me.InsertMessage("Validation file path: " & Me.CurrentExternalSourcePath, False)
                        WhenWorkingOnGroupChanged()
                    Else
                        MessageBox.Show("Could not open the Validation file" & vbCrLf _
                        & Me.OpenFileDialog1.FileName, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        InsertMessage("Could not open the Validation file: " & Me.OpenFileDialog1.FileName, True)
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    ''' <summary>
    ''' Follows the same flow as reading from a library, but the source comes from a .mdb or .accdb
    ''' file through OpenFromAccessTable. Only its True result triggers the path log and the match
    ''' refresh.
    ''' </summary>
    Private Sub mnuReadFromTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReadFromTable.Click

        Try

            '----- check save before opening a new file-----------------
            If Not AskIfSave() Then Exit Sub
            With Me.OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open Library from Access Table"
                .Filter = "Access Database (*.mdb;*.accdb)|*.mdb;*.accdb|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If OpenFileDialog1.ShowDialog = DialogResult.OK Then                'to see how the file is selected by the user
                If Not System.IO.File.Exists(Me.OpenFileDialog1.FileName) Then
                    Exit Sub
                Else
                    Call ResetCurrentDirectory_AfterFileReturned(Me.OpenFileDialog1.FileName, False)
                    TabControl1.SelectedIndex = 1 '----- shift to the right tab
                    If OpenFromAccessTable(Me.OpenFileDialog1.FileName) = True Then
                        Me.CurrentExternalSourcePath = OpenFileDialog1.FileName
                        Me.InsertMessage("Validation file (from Access database) path: " & Me.CurrentExternalSourcePath, False)
                        WhenWorkingOnGroupChanged()
                    Else
                        MessageBox.Show("Could not open the Validation file " & vbCrLf _
                        & Me.OpenFileDialog1.FileName, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        InsertMessage("Could not open the Validation file: " & Me.OpenFileDialog1.FileName, True)
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub mnuExportToTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportToTable.Click
        ' Both export menu items run the same routine.
        ExportToAccessTable()
    End Sub

    Private Sub cmnuExportToAccess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuExportToAccess.Click
        ExportToAccessTable()

    End Sub

    ''' <summary>
    ''' Writes the listed parameters to a new database file copied from the template: tblParameter
    ''' gets one row per listed parameter, and tblAlias gets one row per alternate name or alternate
    ''' CAS number. Only items in lstWorkingOn are exported, so the current filter decides which
    ''' parameters are written.
    ''' </summary>
    Private Sub ExportToAccessTable()
        '===== export the Library as an Access table 
        If Me.lstWorkingOn.Items.Count = 0 Then
            ' An empty view stops the export before any save prompt or file is created; with a
            ' filter active, this also applies when only the shown subset is empty.
            MessageBox.Show("Your current Library is empty.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If Not AskIfSave() Then Exit Sub

        '----- check the existence of the template table----------
        Dim strTemplateAccessTable As String
        ' The template is looked for under Templates in the application path; it is only copied,
        ' never written to directly.
        strTemplateAccessTable = g_strApplPath & "\Templates\Library.mdb"
        If Not System.IO.File.Exists(strTemplateAccessTable) Then
            '----- let the user download the missing template
            Dim objFormDownload As New EltaTix.frmDownload
            Dim objDownloadItem As New EltaTix.clsDownloadItem
            ' If the template is missing, a download dialog is offered for that local path. The
            ' export continues only when the dialog reports SuccessfullyDone; otherwise it ends
            ' before the save dialog opens.
            objDownloadItem.SetValuesByLocalPath(strTemplateAccessTable, "")
            objFormDownload.UserSelectedDownloadItem = objDownloadItem
            objFormDownload.StatusMessage = "The template to make a standard Parameter or Location Library is missing, please download it from OBVIRO web site."
            objFormDownload.UserURL = gValiTestConst.WebUrl_ObviroWebSite
            objFormDownload.ShowDialog()
            If objFormDownload.SuccessfullyDone = False Then
                MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If


        '----- initialization the OleDbDataAdapter used to load Parameter
        Dim oda As OleDbDataAdapter, odaAlias As OleDbDataAdapter
        Dim ocb As OleDbCommandBuilder, ocbAlias As OleDbCommandBuilder
        Dim dbApplConn As OleDbConnection
        Dim dsParameter As DataSet, dsParameterAlias As DataSet
        Dim drParameter As DataRow, drAlias As DataRow
        Dim IParameter As Integer, iAlias As Integer
        Dim currentParameter As clsParameter
        Dim strConnString As String, strTargetFile As String
        Dim strSQLParameter As String, strSQLParameterAlias As String

        '----- open a file dialog for user to select where to save this report
        With Me.SaveFileDialog1
            .InitialDirectory = g_objAiFolder.SelectFolder
            .Title = "Save the current Library As"
            .Filter = "Access database (*.mdb;*.accdb)|*.mdb;*.accdb|All Files (*.*)|*.*"
            .FilterIndex = 1
            .FileName = ""
        End With

        Try
            If SaveFileDialog1.ShowDialog = DialogResult.OK Then
                Call ResetCurrentDirectory_AfterFileReturned(Me.SaveFileDialog1.FileName, False)
                ' GetFullPath turns the chosen name into an absolute path, which serves both as
                ' the copy target and as the database path for the connection.
                strTargetFile = IO.Path.GetFullPath(Me.SaveFileDialog1.FileName)
                ' Overwrite is True, so an existing file at the chosen path is replaced by a fresh
                ' template copy and the export never appends to an older database.
                System.IO.File.Copy(strTemplateAccessTable, strTargetFile, True)
                ' ConnectionFilePath is assigned before ConnectionString is read, and
                ' g_objDbConnString keeps pointing at this copy after the export finishes.
                g_objDbConnString.ConnectionFilePath = strTargetFile
                strConnString = g_objDbConnString.ConnectionString
                '----- open connection----------
                dbApplConn = New OleDbConnection(strConnString)
                ocb = New OleDbCommandBuilder
                ocbAlias = New OleDbCommandBuilder
                oda = New OleDbDataAdapter
                odaAlias = New OleDbDataAdapter
                dsParameter = New DataSet
                dsParameterAlias = New DataSet
                strSQLParameter = "SELECT * FROM tblParameter"
                strSQLParameterAlias = "SELECT * FROM tblAlias"
                '----- set SelectCommand property for OleDbDataAdapter-----
                oda.SelectCommand = New OleDbCommand(strSQLParameter, dbApplConn)
                odaAlias.SelectCommand = New OleDbCommand(strSQLParameterAlias, dbApplConn)
                ' Each command builder is bound to an adapter whose SelectCommand is already set,
                ' since the builder derives the INSERT statements that Update runs from that
                ' SELECT.
                ocb = New OleDbCommandBuilder(oda)
                ocbAlias = New OleDbCommandBuilder(odaAlias)

                '----- load each parameter into a dataset---------
                dsParameter.Clear()
                dsParameterAlias.Clear()
                ' Fill opens the closed connection itself and closes it again. It loads the
                ' template tables' columns, so NewRow returns rows shaped like tblParameter and
                ' tblAlias.
                oda.Fill(dsParameter, "Parameter")
                odaAlias.Fill(dsParameterAlias, "ParameterAlias")

                For IParameter = 0 To Me.lstWorkingOn.Items.Count - 1
                    ' Each item is used as a clsParameter. An item of another type fails the
                    ' conversion and drops into the Catch before Update runs, so nothing from this
                    ' pass is written.
                    currentParameter = Me.lstWorkingOn.Items(IParameter)
                    '----- add main parameter into Access table tblParameter
                    drParameter = dsParameter.Tables("Parameter").NewRow()
                    drParameter.Item("ParameterName") = currentParameter.ParameterName
                    drParameter.Item("CasNum") = currentParameter.CasNum
                    '----- add alias name ----------------------------------
                    If currentParameter.AltNamesTotal > 0 Then
                        For iAlias = 0 To currentParameter.AltNamesTotal - 1
                            drAlias = dsParameterAlias.Tables("ParameterAlias").NewRow()
                            ' Name aliases are keyed by the parameter name with AliasType
                            ' "Parameter", while CAS aliases below are keyed by the CAS number
                            ' with AliasType "CasNum". Example: a parameter with 2 alternate names
                            ' and 1 alternate CAS number yields one tblParameter row with
                            ' AltNamesTotal 2 and AltCasNumsTotal 1, plus 3 tblAlias rows.
                            drAlias.Item("StandardName") = currentParameter.ParameterName
                            drAlias.Item("OtherName") = currentParameter.AltNames(iAlias)
                            drAlias.Item("AliasType") = "Parameter"
                            dsParameterAlias.Tables("ParameterAlias").Rows.Add(drAlias)
                        Next
                        drParameter.Item("AltNamesTotal") = currentParameter.AltNamesTotal
                    Else
                        drParameter.Item("AltNamesTotal") = 0
                    End If
                    '----- add alias cas number into tblAlias------
                    If currentParameter.AltCasNumsTotal > 0 Then
                        For iAlias = 0 To currentParameter.AltCasNumsTotal - 1
                            drAlias = dsParameterAlias.Tables("ParameterAlias").NewRow()
                            drAlias.Item("StandardName") = currentParameter.CasNum
                            drAlias.Item("OtherName") = currentParameter.AltCasNums(iAlias)
                            drAlias.Item("AliasType") = "CasNum"
                            dsParameterAlias.Tables("ParameterAlias").Rows.Add(drAlias)
                        Next
                        drParameter.Item("AltCasNumsTotal") = currentParameter.AltCasNumsTotal
                    Else
                        drParameter.Item("AltCasNumsTotal") = 0
                    End If
                    ' The parameter row is added only after both alias branches have set its two
                    ' totals.
                    dsParameter.Tables("Parameter").Rows.Add(drParameter)
                Next
                '----- update the parameter table----------------
                oda.Update(dsParameter.Tables("Parameter"))
                ' Update sends only the rows added in this pass, as INSERTs. The parameter table
                ' is written before the alias table, and an error in either lands in the Catch.
                odaAlias.Update(dsParameterAlias.Tables("ParameterAlias"))

                ' The success box appears only after both updates return; cancelling the save
                ' dialog ends the export with no message.
                MessageBox.Show("Current Library was saved successfully.", "Export", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not export the library as Access table" & vbCrLf & Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
