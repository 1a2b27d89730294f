' Manages the Unit/Medium matching panel, the QA/QC log export and the result-database export and
' append actions of the report form. An XML file of valid units is loaded into aUnitListFromLib,
' flagged by MarkMatchedUnits, and then shown by ShowUnitFromLib through an All, Matched or
' Unmatched filter. Selecting a unit from the database list or the library fills the "From" labels
' and "To" text boxes, and each label's Tag keeps its previous value so a double-click can swap
' back. Export copies the current Access database, rebuilds its tData table from the input table,
' and fills tSystem with parameter and location groups. Because of Option Compare Text, every =
' and <> string comparison in this file ignores case.
Option Compare Text

#Region "Imports"

Imports System.IO
Imports System.Text
Imports System.Xml
Imports System.Data
Imports System.Data.OleDb
Imports Microsoft.Office.Interop

Imports EltaTix

#End Region

Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

#Region "Declarations for Unit"

#End Region


#Region "Define Unit form UI"

    ''' <summary>
    ''' Rebuilds lstUnitsFromLib from aUnitListFromLib using the checked filter option, refreshes
    ''' the three option captions with their counts and restores the previous selection by text. For
    ''' example, 10 units with 4 flagged give "All (10)", "Matched (4)" and "Unmatched (6)",
    ''' whichever filter is shown. If none of the three options is checked, the list stays empty but
    ''' the captions are still updated.
    ''' </summary>
    Private Sub ShowUnitFromLib()

        Try
            Dim intArrayListCount As Integer
            Dim intListBoxCount As Integer

            Dim i As Integer, j As Integer, k As Integer
            Dim strSelectedUnit As String

            intArrayListCount = aUnitListFromLib.Count
            ' With an empty library the list and captions are left as they are; the Finally block
            ' still runs on this exit.
            If intArrayListCount = 0 Then
                Exit Sub
            End If

            SuspendLayout()

            j = -1 '' index of last selected item
            strSelectedUnit = ""
            ' The selected text is captured before Clear, because clearing the list drops the
            ' selection.
            If lstUnitsFromLib.SelectedIndex <> -1 Then
                strSelectedUnit = lstUnitsFromLib.Items(lstUnitsFromLib.SelectedIndex).ToString
            End If
            lstUnitsFromLib.Items.Clear()

            ' k counts flagged units in every branch, so the captions are right whichever filter
            ' is applied.
            k = 0
            If optShowAllU_Lib.Checked = True Then
                lstUnitsFromLib.ForeColor = System.Drawing.Color.Black
                For i = 0 To intArrayListCount - 1
                    If aUnitListFromLib.Item(i).FieldFlag = True Then
                        k = k + 1
                    End If
                    lstUnitsFromLib.Items.Add(aUnitListFromLib.Item(i))
                Next
            ElseIf optShowMU_Lib.Checked = True Then
                lstUnitsFromLib.ForeColor = System.Drawing.Color.Blue
                For i = 0 To intArrayListCount - 1
                    If aUnitListFromLib.Item(i).FieldFlag = True Then
                        k = k + 1
                        lstUnitsFromLib.Items.Add(aUnitListFromLib.Item(i))
                    End If
                Next
            ElseIf optShowUMU_Lib.Checked = True Then
                lstUnitsFromLib.ForeColor = System.Drawing.Color.Red
                For i = 0 To intArrayListCount - 1
                    If aUnitListFromLib.Item(i).FieldFlag = True Then
                        k = k + 1
                    Else
                        lstUnitsFromLib.Items.Add(aUnitListFromLib.Item(i))
                    End If
                Next
            End If
            optShowAllU_Lib.Text = " All (" & CStr(intArrayListCount) & ")"
            optShowMU_Lib.Text = " Matched (" & CStr(k) & ")"
            optShowUMU_Lib.Text = " Unmatched (" & CStr(intArrayListCount - k) & ")"

            ' The previous selection is found again with a case-insensitive match on the display
            ' text; the first match wins, and if the item was filtered out, j stays -1 and the
            ' selection is cleared.
            If Len(strSelectedUnit) <> 0 Then
                intListBoxCount = lstUnitsFromLib.Items.Count

                For i = 0 To intListBoxCount - 1
                    If strSelectedUnit.ToLower = lstUnitsFromLib.Items(i).ToString.ToLower Then
                        j = i
                        Exit For
                    End If
                Next
            End If

            lstUnitsFromLib.SelectedIndex = j

            Exit Sub

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ResumeLayout()
        End Try

    End Sub

    ''' <summary>
    ''' Copies the selected database unit's valid value and data format into the "From" labels and
    ''' "To" text boxes. Each label's old text is saved in its Tag first, so
    ''' lblSelectedUnitFrom_DoubleClick can swap between the current and previous selection.
    ''' </summary>
    Private Sub lstUnitsFromDB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstUnitsFromDB.SelectedIndexChanged

        Try
            If lstUnitsFromDB.SelectedIndex = -1 Then
                Exit Sub
            End If

            Dim strField_ValidValue As String = lstUnitsFromDB.SelectedItem.FieldValidValue

            lblSelectedUnitFrom.Tag = lblSelectedUnitFrom.Text
            lblSelectedUnitFrom.Text = strField_ValidValue
            txtSelectedUnitTo.Text = strField_ValidValue

            ' A trailing space is hard to see in a label, so the ErrorProvider flags it; the else
            ' branch clears any earlier flag.
            If Microsoft.VisualBasic.Right(lblSelectedUnitFrom.Text, 1) = " " Then
                ErrorProvider1.SetError(lblSelectedUnitFrom, "There is a hidden empty space at the end of the string.")
            Else
                ErrorProvider1.SetError(lblSelectedUnitFrom, "")
            End If

            ''Determining the medium from medium list( 1 column)
            Dim strMediumName As String = ""
            ' The medium stays empty when the item's data format is an empty string.
            If Len(lstUnitsFromDB.SelectedItem.FieldDataFormat.ToString) > 0 Then
                strMediumName = lstUnitsFromDB.SelectedItem.FieldDataFormat.ToString
            End If

            lblSelectedMediumFrom.Tag = lblSelectedMediumFrom.Text
            lblSelectedMediumFrom.Text = strMediumName
            txtSelectedMediumTo.Text = strMediumName


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Only the "To" text boxes are changed here, so the database unit shown in the "From" labels
    ''' is kept as the source of the mapping, and the library item's description becomes the list's
    ''' tooltip.
    ''' </summary>
    Private Sub lstUnitsFromLib_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstUnitsFromLib.SelectedIndexChanged

        Try
            If lstUnitsFromLib.SelectedIndex <> -1 Then
                txtSelectedUnitTo.Text = lstUnitsFromLib.SelectedItem.FieldValidValue
                Dim strComment As String = lstUnitsFromLib.SelectedItem.FieldDescription.ToString

                ToolTip1.SetToolTip(lstUnitsFromLib, strComment)

                Dim strMediumName As String = lstUnitsFromLib.SelectedItem.FieldDataFormat.ToString
                txtSelectedMediumTo.Text = strMediumName
            Else
                ToolTip1.SetToolTip(lstUnitsFromLib, "Assigned Unit with Medium.")
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    Private Sub btnOpenUnit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenUnit.Click

        Try


            With OpenFileDialog1
                ' Each dialog use resets the directory, filter and file name, so an earlier save
                ' or open does not carry over.
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open the saved Unit/Medium list"
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then
                Exit Sub
            End If

            Dim strFilePath As String

            strFilePath = Path.GetFullPath(OpenFileDialog1.FileName)

            If Not File.Exists(strFilePath) Then
                Exit Sub
            End If

            ' Called with the dialog's raw file name before loading; an exception from either call
            ' is reported as "Open file failed."
            ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)

            OpenFileAndRefreshUI_U(OpenFileDialog1.FileName)

        Catch ex As Exception
            MessageBox.Show("Open file failed." & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Loads the XML saved list into a DataSet and expects a table named FieldsValidValueList with
    ''' the six Field* columns. A missing table or column raises an exception, which is reported as
    ''' "Open file failed." When the table has no rows, the user is warned and the current lists are
    ''' kept, because the clearing only happens after that check.
    ''' </summary>
    Private Sub OpenFileAndRefreshUI_U(ByVal strGivenFilePath As String)
        Dim xmlFile As XmlTextReader = Nothing
        Try
            Dim dsReadData As DataSet = New DataSet
            Dim dtTable As DataTable = New DataTable

            xmlFile = New XmlTextReader(strGivenFilePath)
            ' Setting XmlResolver to Nothing stops the reader from resolving external resources
            ' referenced by the file.
            xmlFile.XmlResolver = Nothing

            dsReadData.Clear()
            Try
                dsReadData.ReadXml(xmlFile)
            Finally
                xmlFile.Close()
            End Try
            dtTable = dsReadData.Tables("FieldsValidValueList")

            If dtTable.Rows.Count = 0 Then
                MessageBox.Show("Your template is empty", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub
            End If

            Dim ii As Integer, oDataRow As DataRow, oUnit As clsValidValueList
            lstUnitsFromLib.Items.Clear()
            aUnitListFromLib.Clear()
            For ii = 0 To dtTable.Rows.Count - 1
                oDataRow = dtTable.Rows(ii)
                ' The constructor values are placeholders; every field they set is overwritten
                ' from the row below.
                oUnit = New clsValidValueList("SystemTable", "Unit", "Text", "", "", False)
                oUnit.FieldTableName = oDataRow("FieldTableName")
                oUnit.FieldName = oDataRow("FieldName")
                oUnit.FieldDataFormat = oDataRow("FieldDataFormat")
                oUnit.FieldValidValue = oDataRow("FieldValidValue")
                oUnit.FieldDescription = oDataRow("FieldDescription")
                oUnit.FieldFlag = oDataRow("FieldFlag")
                lstUnitsFromLib.Items.Add(oUnit)
                aUnitListFromLib.Add(oUnit)
            Next

            ' Order matters: the matched flags must be set before both lists are redrawn, since
            ' ShowUnitFromLib counts and filters on FieldFlag and rebuilds the list filled above.
            MarkMatchedUnits()

            ShowUnitFromDB()
            ShowUnitFromLib()

            Me.lblVVL_Unit.Text = strGivenFilePath

        Catch ex As Exception
            If xmlFile IsNot Nothing Then xmlFile.Close()
            MessageBox.Show("Open file failed." & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Swaps each "From" label's Text and Tag, using the matching "To" text box's Tag as scratch
    ''' space, so repeated double-clicks toggle between the current and previous selection. The text
    ''' boxes' Tags are overwritten. Any exception is ignored.
    ''' </summary>
    Private Sub lblSelectedUnitFrom_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSelectedUnitFrom.DoubleClick
        Try
            txtSelectedUnitTo.Tag = lblSelectedUnitFrom.Text
            lblSelectedUnitFrom.Text = lblSelectedUnitFrom.Tag
            lblSelectedUnitFrom.Tag = txtSelectedUnitTo.Tag


            ' The trailing-space warning is re-evaluated for the text just swapped in.
            If Microsoft.VisualBasic.Right(lblSelectedUnitFrom.Text, 1) = " " Then
                ErrorProvider1.SetError(lblSelectedUnitFrom, "There is a hidden empty space at the end of the string.")
            Else
                ErrorProvider1.SetError(lblSelectedUnitFrom, "")
            End If

            txtSelectedMediumTo.Tag = lblSelectedMediumFrom.Text
            lblSelectedMediumFrom.Text = lblSelectedMediumFrom.Tag
            lblSelectedMediumFrom.Tag = txtSelectedMediumTo.Tag

        Catch ex As Exception

        End Try
    End Sub

#Region "Right Click menu"

    Private Sub btnAdvUnitConvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvUnitConvert.Click
        Call AdvancedConvertUnit()
    End Sub

#End Region


#End Region

#Region "Log and Results"

    Private Sub btnSaveLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveLog.Click

        With SaveFileDialog1
            .Title = "Save the QA/QC Log As"
            .Filter = "text file (*.log;*.txt)|*.log;*.txt|All Files (*.*)|*.*"
            .FilterIndex = 1
            .FileName = ""
        End With

        ' Without an earlier save, the dialog starts in the selected folder; otherwise it starts
        ' in the last log's folder, and the old file name is prefilled only when that file no
        ' longer exists.
        If Len(Me.lblLogPath.Text) = 0 Then
            SaveFileDialog1.InitialDirectory = g_objAiFolder.SelectFolder
        Else
            SaveFileDialog1.InitialDirectory = Path.GetDirectoryName(Me.lblLogPath.Text)
            If Not File.Exists(lblLogPath.Text) Then
                SaveFileDialog1.FileName = Path.GetFileName(Me.lblLogPath.Text)
            End If
        End If

        Try
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)

                Dim strLogFile As String
                strLogFile = Path.GetFullPath(SaveFileDialog1.FileName)

                Dim strReportContent As String
                strReportContent = Me.rtfLog.Text & vbCrLf & " - Log saved as: " & strLogFile

                ' The file is overwritten (append is False) and written as UTF-16 text, one line
                ' per line of rtfLog.
                Dim objSW As New StreamWriter(strLogFile, False, Encoding.Unicode)
                Dim ii As Integer
                For ii = 0 To Me.rtfLog.Lines.Length - 1
                    objSW.WriteLine(Me.rtfLog.Lines(ii))
                Next ii
                objSW.Close()

                MessageBox.Show("QA/QC Log file was saved successfully.", "Export", MessageBoxButtons.OK, MessageBoxIcon.Information)
                lblLogPath.Text = strLogFile

                ' The "Log saved as" line is added to the on-screen log only after the file is
                ' closed, so the saved file does not contain it.
                Me.rtfLog.Text = Me.rtfLog.Text & vbCrLf & " - Log saved as: " & strLogFile

                Call InsertMessage(" - Log saved as: " & strLogFile, False)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnResult_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResult.Click

        ' Only a dataset whose ConnectionTypeIndex is 0 can be exported as an Access copy; any
        ' higher index is turned away with a message.
        If SelectedDataset.ConnectionTypeIndex >= 1 Then
            MessageBox.Show("Please use SQL database build in feature to export data.", EPI_ProductName_VT, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Try

            With SaveFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Save the result As"
                .Filter = "Access database (*.mdb;*.accdb)|*.mdb;*.accdb"
                .FilterIndex = 1
                .FileName = ""
            End With

            If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)

                Dim strNewDbPath As String
                strNewDbPath = Path.GetFullPath(SaveFileDialog1.FileName)

                Dim strOriginDBPath As String
                strOriginDBPath = Me.lblDBPath.Text

                ' The whole current database is copied over any existing file at the chosen path,
                ' and only the copy is then changed by MakeGemsAccessDbReadyToUse.
                File.Copy(strOriginDBPath, strNewDbPath, True)

                ' The success message and log entry appear only when every conversion step
                ' succeeded; that function reports its own errors.
                If MakeGemsAccessDbReadyToUse(strNewDbPath) Then
                    MessageBox.Show("Result database was saved successfully.", "Export", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Me.rtfLog.Text = Me.rtfLog.Text & vbCrLf & " - Result database was saved as: " & strNewDbPath

                    Call InsertMessage(" - Result database was saved as: " & strNewDbPath, False)
                End If

            End If


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Collects the append options in frmAskBeforeAdd, then runs the matching Access append. The
    ''' Finally block restores the cursor on every exit, including a cancel.
    ''' </summary>
    Private Sub btnAppendDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAppendDB.Click
        Try
            Dim strTargetTable As String = ""
            Dim objAB4A As New frmAskBeforeAdd

            objAB4A.HaveExtraFields = KeeptDataExtraFields

            objAB4A.UserSelectedFiledNamesListFromDB = aFiledNamesListFromDB

            objAB4A.InputDataTableName = InputDataTableName 'provide source table name
            objAB4A.UserSourceDataset = SelectedDataset

            ' Data from the user table is aimed at tData by default; any other source table is
            ' suggested as its own target. Under Option Compare Text, this match ignores case.
            If InputDataTableName = "tblData_User" Then
                objAB4A.UserSelectedTableName_Target = "tData"
            Else
                objAB4A.UserSelectedTableName_Target = InputDataTableName
            End If

            objAB4A.ShowDialog()

            If objAB4A.UserCanceled Then
                Exit Sub
            End If

            If objAB4A.DatabaseType.ToUpper = "Access".ToUpper Then
                strTargetTable = objAB4A.UserSelectedTableName_Target

                Me.Cursor = Cursors.WaitCursor

                ' A simple append marks the QA/QC view for refresh, and also the import view when
                ' the configured final database path equals the predefined one, ignoring case; the
                ' other choice makes a new copy instead.
                If objAB4A.SimpleAppend Then
                    If objAB4A.KeepExtraFields Then
                        SimpleReserveAppend_Access(strTargetTable)
                    Else
                        SimpleAppend_Access(strTargetTable)
                    End If

                    g_blnUserQAQC_RequiresRefresh = True

                    'strINIOriginals(5) is the final db path
                    If g_strINIOriginals(5).ToLower = g_strPredefinedFinalDBPath.ToLower Then
                        g_blnUserImport_RequiresRefresh = True
                    End If
                Else
                    MakeNewCopy_Access()
                End If
            ElseIf objAB4A.DatabaseType.ToUpper = "SQLServer".ToUpper Then
                MsgBox("not ready yet")
            ElseIf objAB4A.DatabaseType.ToUpper = "MySQL".ToUpper Then
                MsgBox("not ready yet")
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Changes the Access database at strGivenDBPath so that tData is rebuilt from the form's input
    ''' table and tSystem gains ParameterGroups and LocationGroups rows. It returns True only when
    ''' every statement ran. The statements run without a transaction, so changes made before a
    ''' failure stay in the file. The shared g_objDbConnString is left pointing at this path.
    ''' </summary>
    Private Function MakeGemsAccessDbReadyToUse(ByVal strGivenDBPath As String) As Boolean
        g_objDbConnString.ConnectionFilePath = strGivenDBPath
        Dim strConn As String = g_objDbConnString.ConnectionString

        Dim objConnExport As New OleDbConnection(strConn)
        Dim objCmd As New OleDbCommand
        Try
            objConnExport.Open()
            objCmd.Connection = objConnExport

            Dim strSQL As String

            Me.Cursor = Cursors.WaitCursor

            ' If tData is missing, this DROP raises an exception and the function returns False
            ' before anything else changes.
            strSQL = "DROP TABLE tData"
            objCmd.CommandText = strSQL
            objCmd.ExecuteNonQuery()

            ' Pauses the thread for cint_BigNumberForDate milliseconds before continuing.
            Threading.Thread.Sleep(cint_BigNumberForDate)

            Dim frmAlert As frmAskForClick
            frmAlert = New frmAskForClick
            frmAlert.UserMessage = EPI_ProductName_VT & " will also make it compatible to GEMS, click OK to proceed."
            frmAlert.ShowDialog()

            ' The input table was copied along with the database, so SELECT INTO rebuilds tData
            ' inside the same file.
            strSQL = "SELECT * INTO [tData] FROM " & Me.InputDataTableName
            objCmd.CommandText = strSQL
            objCmd.ExecuteNonQuery()

            Dim strDestinationTableName As String = "tData"

            ' Adds one ParameterGroups row for each distinct parameter and medium pair, with the
            ' parameter in both Qualifier and Data and the first unit and CAS found for that
            ' group. For example, rows (Lead, Water, mg/L), (Lead, Water, ug/L) and (Lead, Soil,
            ' mg/kg) give two rows: Lead/Water with one of its two units, and Lead/Soil with
            ' mg/kg.
            strSQL = "INSERT INTO tSystem ( Category, Qualifier, Data, Modifier1, Modifier2, Modifier3 )  " & _
   "SELECT 'ParameterGroups' AS Expr1, " & Me.strLogicField_Parameter & ", " & Me.strLogicField_Parameter & ", " & Me.strLogicField_Medium & ", First([" & Me.strLogicField_Unit & "]) AS FirstOfUnits, First([" & Me.strLogicField_CAS & "]) AS FirstOfCAS " & _
    " From [" & strDestinationTableName & "] " & _
    " GROUP BY " & Me.strLogicField_Parameter & ", " & Me.strLogicField_Medium & " " & _
     " ORDER BY " & Me.strLogicField_Parameter
            objCmd.CommandText = strSQL
            objCmd.ExecuteNonQuery()

            ' Adds one LocationGroups row for each distinct location value, with the location in
            ' both Qualifier and Data.
            strSQL = "INSERT INTO tSystem (Category, Qualifier, Data ) " & _
                "SELECT 'LocationGroups' AS Expr1, " & Me.strLogicField_Location & ", " & Me.strLogicField_Location & _
                " FROM [" & strDestinationTableName & "] " & _
                " GROUP BY " & Me.strLogicField_Location & _
                " ORDER BY " & Me.strLogicField_Location

            objCmd.CommandText = strSQL

            objCmd.ExecuteNonQuery()
            Return True


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            Me.Cursor = Cursors.Default
            ' The connection is closed and the cursor restored whether the function returns True
            ' or False.
            objConnExport.Close()
        End Try
    End Function

#End Region

End Class
