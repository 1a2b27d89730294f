' Exports the form's current query result to XML, Excel, Access or delimited text files. The XML
' and text exports write the in-memory result (dstShowResult, dtbResult) directly. The Excel and
' Access exports rebuild SQL from QueryCurrent and run it against the selected dataset's database
' file, but only after FeatureAvailAbleToSqlChecking allows it. Each export sets up the shared
' SaveFileDialog1 or OpenFileDialog1 before showing it and returns quietly on Cancel. Failures are
' reported in a message box and through InsertMessage. When cmnuExportSelectionOnly is checked,
' the Excel and Access paths replace a '*' select list with the names from GetSelectedFieldsName.
Imports System.ComponentModel
Imports GigaSoft.ProEssentials
Imports GigaSoft.ProEssentials.Enums
Imports EltaTix.CGlobal
Imports EltaTix.CDatabaseAccessor

Namespace EPIPHINY
Partial Public Class frmQueryResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the DataSet twice: its schema to an .xsd file derived from the chosen name, and its
    ''' data to a sibling file with a _QueryResult suffix, so the two files pair by base name.
    ''' </summary>
    Public Sub ExportToXmlWithSchema()
        Dim XmlResultFilePath As String
        Dim XmlSchemaFilePath As String

        Try
            ' SaveFileDialog1 is shared by every export here, so every property is reset before it
            ' is shown; the blank FileName keeps a previous export's name from being offered
            ' again.
            Dim objOpenDialog As SaveFileDialog = SaveFileDialog1
            objOpenDialog.InitialDirectory = g_objAiFolder.SelectFolder
            objOpenDialog.Title = "Save query result to a xml file with schema"
            objOpenDialog.Filter = "XML File (*.xml)|*.xml|All Files (*.*)|*.*"
            objOpenDialog.FilterIndex = 1
            objOpenDialog.FileName = ""

            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)
            XmlSchemaFilePath = IO.Path.GetFullPath(SaveFileDialog1.FileName)

            ' Whatever extension the user typed, or the filter added, is replaced, so the schema
            ' always lands in an .xsd file.
            XmlSchemaFilePath = IO.Path.ChangeExtension(XmlSchemaFilePath, ".xsd")
            dstShowResult.WriteXmlSchema(XmlSchemaFilePath)

            ' Dropping the four characters of ".xsd" gives the base path; for example, res.xml
            ' becomes res.xsd for the schema and res_QueryResult.xml for the data, so a file with
            ' the chosen .xml name is never written.
            XmlResultFilePath = Mid(XmlSchemaFilePath, 1, Len(XmlSchemaFilePath) - 4) & "_QueryResult.xml"
            dstShowResult.WriteXml(XmlResultFilePath)

            ' Unlike ExportToXml, this export does not open the written file afterwards.
            MessageBox.Show("The query result was exported as a XML file successfully.", "Export", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            ' The Catch fills the Err object from the caught exception, so Err.Description and
            ' Err.Number describe ex here and in the other handlers.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try

    End Sub

    Private Sub cmnuExportToXml_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuExportToXml.Click
        ExportToXml()
    End Sub

    ''' <summary>
    ''' Writes only the data, with no schema, to the chosen path, then opens that file with the
    ''' program Windows associates with its extension.
    ''' </summary>
    Public Sub ExportToXml()
        Dim XmlFilePath As String
        Try
            Dim objOpenDialog As SaveFileDialog = SaveFileDialog1
            objOpenDialog.InitialDirectory = g_objAiFolder.SelectFolder
            objOpenDialog.Title = "Save query result to a xml file"
            objOpenDialog.Filter = "XML File (*.xml)|*.xml|All Files (*.*)|*.*"
            objOpenDialog.FilterIndex = 1
            objOpenDialog.FileName = ""

            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)
            XmlFilePath = IO.Path.GetFullPath(SaveFileDialog1.FileName)
            dstShowResult.WriteXml(XmlFilePath)
            MessageBox.Show("The query result was exported as a XML file successfully.", "Export", MessageBoxButtons.OK, MessageBoxIcon.Information)
            System.Diagnostics.Process.Start(XmlFilePath)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try

    End Sub

    Private Sub cmnuExportToExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuExportToExcel.Click
        ExportToExcel()
    End Sub


    ''' <summary>
    ''' Drives Excel through late-bound COM. It creates a workbook and adds an OLE DB query table on
    ''' the first sheet that runs the export SQL against the dataset file through the Jet 4.0
    ''' provider. It then refreshes the table and saves the workbook. The outer Try/Finally exists
    ''' to force garbage collection once the COM references are dropped.
    ''' </summary>
    Private Sub ExportToExcel()
        ' The Excel and Access exports re-execute SQL instead of using the in-memory table, so
        ' they stop here when FeatureAvailAbleToSqlChecking returns False.
        If FeatureAvailAbleToSqlChecking() = False Then
            Exit Sub
        End If

        Try
            Dim strSqlForExport As String
            Dim Excel As Object
            Dim Workbook As Object
            Dim Worksheet As Object
            Dim Querytable As Object
            Dim ExcelFilePath As String

            Dim strSelectedFieldsName As String
            Dim strSqlBeforeSelect As String

            Try
                Dim objOpenDialog As SaveFileDialog = SaveFileDialog1
                objOpenDialog.InitialDirectory = g_objAiFolder.SelectFolder
                objOpenDialog.Title = "Save query result as spreadsheet to an Excel file"
                objOpenDialog.Filter = "Excel File (*.xls)|*.xls|All Files (*.*)|*.*"
                objOpenDialog.FilterIndex = 1
                objOpenDialog.FileName = ""

                If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                End If
                ExcelFilePath = IO.Path.GetFullPath(SaveFileDialog1.FileName)

                ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)

                ' CreateObject binds to Excel only at run time; if that fails, the exception goes
                ' to the Catch below, where Excel is still Nothing and no cleanup is attempted.
                Excel = CreateObject("Excel.Application")
                Workbook = Excel.Workbooks.Add
                Worksheet = Workbook.Worksheets(1)
                ' When Excel reports version 12, a name ending in .xls (compared
                ' case-insensitively) is switched to .xlsx before saving; other extensions and
                ' other versions keep the chosen name.
                If Excel.Version = 12 Then
                    If IO.Path.GetExtension(ExcelFilePath).ToLower = ".xls".ToLower Then
                        ExcelFilePath = IO.Path.ChangeExtension(ExcelFilePath, ".xlsx")
                    End If
                End If

                '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                '++ V139. export selected field only or all fields
                strSqlForExport = QueryCurrent.SQL_Statement
                ' The field list is swapped only when the select clause contains '*' and
                ' GetSelectedFieldsName returns True; an explicit column list, or a False result,
                ' keeps the full statement.
                If Me.cmnuExportSelectionOnly.Checked = True Then
                    strSelectedFieldsName = ""
                    If InStr(QueryCurrent.SQL_Select, "*", CompareMethod.Text) > 0 Then
                        If GetSelectedFieldsName(strSelectedFieldsName, True) = True Then
                            strSqlBeforeSelect = QueryCurrent.SQL_Statement
                            ' Removing SQL_Select's text leaves the rest of the statement, which
                            ' is then prefixed with "SELECT " and the new field list.
                            strSqlBeforeSelect = strSqlBeforeSelect.Replace(QueryCurrent.SQL_Select, "")
                            ' Any gTDATA text in the field list is replaced with the query's
                            ' single from-source when the two names differ; when they match
                            ' case-insensitively, the empty Then branch leaves the list as it is.
                            If QueryCurrent.SQL_SingleFromSource.ToLower = gTDATA.ToLower Then
                            Else
                                strSelectedFieldsName = strSelectedFieldsName.Replace(gTDATA, QueryCurrent.SQL_SingleFromSource)
                            End If
                            strSqlForExport = "SELECT " & strSelectedFieldsName & " " & strSqlBeforeSelect
                        End If
                    End If
                End If
                '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

                Querytable = Worksheet.QueryTables.Add("OLEDB;Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Me.SelectedDataset.EpiDatasetPath & ";", _
                                                       Worksheet.Range("A1"), _
                                                       strSqlForExport)

                ' Refresh(False) runs the query synchronously rather than as a background query,
                ' so the rows are on the sheet before SaveAs writes the file.
                Querytable.RefreshStyle = 2
                Querytable.Refresh(False)
                Worksheet.SaveAs(ExcelFilePath)

                ' The references are cleared and Excel is quit so its process is not left running;
                ' the Finally block's collection then releases the COM wrappers.
                Querytable = Nothing
                Worksheet = Nothing
                Workbook = Nothing
                Excel.Quit()
                Excel = Nothing

                MessageBox.Show("The query result was exported to an Excel file successfully." & vbCrLf & vbCrLf & ExcelFilePath, "Export", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' The file is opened before the success note is logged, so a failure to open it
                ' sends control to the Catch instead of logging success.
                System.Diagnostics.Process.Start(ExcelFilePath)
                InsertMessage("The query result was exported to an Excel file successfully. " & ExcelFilePath, False)
            Catch ex As Exception
                If Err.Number = 1004 AndAlso Err.Description = "Exception from HRESULT: 0x800A03EC" Then
                    'when export to exist xls file repeatedly, error: 1004, desp: Exception from HRESULT: 0x800A03EC will show, ignore the error.
                Else
                    MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    InsertMessage(Err.Description, True)
                End If
                ' Cleanup runs even when the 1004 error is ignored. DisplayAlerts is turned off so
                ' Quit does not stop at a prompt for the unsaved workbook. Errors during cleanup
                ' are swallowed so the first error stays the one reported.
                If Excel IsNot Nothing Then
                    Try
                        Querytable = Nothing
                        Worksheet = Nothing
                        Workbook = Nothing
                        Excel.DisplayAlerts = False
                        Excel.Quit()
                    Catch
                    End Try
                    Excel = Nothing
                End If
            End Try

        Finally
            ' Collecting and waiting for finalizers releases the runtime's COM wrappers for the
            ' Excel objects. This runs on every path, including the early exits.
            GC.Collect()
            GC.WaitForPendingFinalizers()
        End Try
    End Sub

    ''' <summary>
    ''' Yes builds a new database from the template, No adds a table to an existing database the
    ''' user picks, and Cancel ends without exporting.
    ''' </summary>
    Private Sub cmnuExportToAccess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuExportToAccess.Click
        Try
            Dim blnCancelled As DialogResult
            blnCancelled = MessageBox.Show("Save the query result as a standalone Access database table?" & vbCrLf & _
                                           "Click on 'Cancel' to withdraw, click on 'Yes' to proceed, click on 'No' to insert the query result as a table to selected Access database.", "Export", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If blnCancelled = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            If blnCancelled = Windows.Forms.DialogResult.No Then
                AppendToAcess()
                Exit Sub
            End If

            If blnCancelled = Windows.Forms.DialogResult.Yes Then
                'copy blank Access database template (epi data template) to a new empty Access database (blank database), and import the query result table into the new created empty Access database
                ExportTableToNewEmptyAcessDB()
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try


    End Sub

    ''' <summary>
    ''' Uses an OpenFileDialog because the target database must already exist. The result becomes a
    ''' new table in it through a SELECT ... INTO statement that RunQueryInAccess runs against the
    ''' selected dataset's database.
    ''' </summary>
    Private Sub AppendToAcess()
        If FeatureAvailAbleToSqlChecking() = False Then
            Exit Sub
        End If

        Dim AccessFilePath As String
        Dim strSql As String
        Dim strTableNameInQueryResult As String
        Dim strTmp As String

        Dim objOpenDialog As OpenFileDialog = OpenFileDialog1
        objOpenDialog.InitialDirectory = g_objAiFolder.SelectFolder
        objOpenDialog.Title = "Export the query result as a table in an Access database"
        objOpenDialog.Filter = "Access File (*.mdb;*.accdb)|*.mdb;*.accdb|All Files (*.*)|*.*"
        objOpenDialog.FilterIndex = 1
        objOpenDialog.FileName = ""
        Try
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            AccessFilePath = IO.Path.GetFullPath(OpenFileDialog1.FileName)

            ResetCurrentDirectory_AfterFileReturned(AccessFilePath, False)
            Me.Cursor = Cursors.WaitCursor
            ' Table names only go down to the minute, so two exports to the same database within
            ' one minute produce the same table name.
            strTableNameInQueryResult = "CurrentQueryResult_" & FormatNowAsYYYYMMDD_HHMM()
            ' Wrapping the current statement as a subquery, and naming the target as
            ' [file].[table], makes Jet create the table in the other database file while it reads
            ' from the dataset.
            strSql = "SELECT * INTO [" & AccessFilePath & "].[" & strTableNameInQueryResult & "] FROM (" & QueryCurrent.SQL_Statement & ")"

            '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            '++ export selected field only or all fields
            If Me.cmnuExportSelectionOnly.Checked = True Then
                strTmp = ""
                If InStr(QueryCurrent.SQL_Select, "*", CompareMethod.Text) > 0 Then
                    ' Here GetSelectedFieldsName is called with False, unlike the Excel path, and
                    ' the names are applied as the outer select list over the wrapped statement's
                    ' output.
                    If GetSelectedFieldsName(strTmp, False) = True Then
                        strSql = "SELECT " & strTmp & " INTO [" & AccessFilePath & "].[" & strTableNameInQueryResult & "] FROM (" & QueryCurrent.SQL_Statement & ")"
                    End If
                End If
            End If
            '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

            If RunQueryInAccess(strSql, Me.SelectedDataset.EpiDatasetPath) = True Then
                ' Success is reported only when RunQueryInAccess returns True; a False result
                ' shows nothing here.
                MessageBox.Show("The query result was exported as an Access table successfully." & vbCrLf & "Query result is saved as table [" & strTableNameInQueryResult & "] in " & AccessFilePath, "Export", MessageBoxButtons.OK, MessageBoxIcon.Information)
                InsertMessage("Query result is saved as table [" & strTableNameInQueryResult & "] in " & AccessFilePath, False)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        Finally
            ' Restores the default cursor on every exit from the Try block, including errors.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Builds a fresh database at the chosen path from the template copy, then fills it with the
    ''' same SELECT ... INTO logic as AppendToAcess.
    ''' </summary>
    Private Sub ExportTableToNewEmptyAcessDB()
        Try
            Dim AccessFilePath As String
            Dim strSql As String
            Dim strTableNameInQueryResult As String
            Dim strTmp As String

            If FeatureAvailAbleToSqlChecking() = False Then
                ' Exit Try skips to the Finally block, which resets the cursor, so a failed gate
                ' check or template copy ends the method without any message here.
                Exit Try
            End If

            Dim objOpenDialog As SaveFileDialog = SaveFileDialog1
            objOpenDialog.InitialDirectory = g_objAiFolder.SelectFolder
            objOpenDialog.Title = "Save query result as a table in an Access mdb file"
            objOpenDialog.Filter = "Access File (*.mdb;*.accdb)|*.mdb;*.accdb|All Files (*.*)|*.*"
            objOpenDialog.FilterIndex = 1
            objOpenDialog.FileName = ""
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            AccessFilePath = IO.Path.GetFullPath(SaveFileDialog1.FileName)
            ' An existing file at the path is deleted first so the template copy can take its
            ' place; that file is already gone if the copy later fails.
            If IO.File.Exists(AccessFilePath) = True Then
                IO.File.Delete(AccessFilePath)
            End If

            ResetCurrentDirectory_AfterFileReturned(AccessFilePath, False)
            Me.Cursor = Cursors.WaitCursor

            If MakeCopyFromLatestTemplate_DummyMDB(AccessFilePath) = False Then
                Exit Try
            End If

            strTableNameInQueryResult = "CurrentQueryResult_" & FormatNowAsYYYYMMDD_HHMM()
            strSql = "SELECT * INTO [" & AccessFilePath & "].[" & strTableNameInQueryResult & "] FROM (" & QueryCurrent.SQL_Statement & ")"

            '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            '++ V139. export selected field only or all fields
            If Me.cmnuExportSelectionOnly.Checked = True Then
                strTmp = ""
                If InStr(QueryCurrent.SQL_Select, "*", CompareMethod.Text) > 0 Then
                    If GetSelectedFieldsName(strTmp, False) = True Then
                        strSql = "SELECT " & strTmp & " INTO [" & AccessFilePath & "].[" & strTableNameInQueryResult & "] FROM (" & QueryCurrent.SQL_Statement & ")"
                    End If
                End If
            End If
            '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

            If RunQueryInAccess(strSql, Me.SelectedDataset.EpiDatasetPath) = True Then
                MessageBox.Show("The query result was exported as an Access table successfully." & vbCrLf & "Query result is saved as table [" & strTableNameInQueryResult & "] in " & AccessFilePath, "Export", MessageBoxButtons.OK, MessageBoxIcon.Information)
                InsertMessage("Query result is saved as table [" & strTableNameInQueryResult & "] in " & AccessFilePath, False)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The selection-only menu check decides which of the two CSV writers runs; errors that escape
    ''' either writer are logged before they are shown.
    ''' </summary>
    Private Sub cmnuExportToCSV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuExportToCSV.Click
        Try
            If Me.cmnuExportSelectionOnly.Checked = True Then
                ExportToCSVWithSelectedColumns()
            Else
                ExportToCSV()
            End If
        Catch ex As Exception
            InsertMessage(Err.Description, True)
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Writes every row and column of dtbResult as delimited text, using the options collected by
    ''' frmQueryTextExportor, then opens the file. Strings are wrapped in the text qualifier unless
    ''' they are empty. Nulls become Null or nothing, and all other values are written with CStr.
    ''' </summary>
    Private Sub ExportToCSV()
        Dim objResultReader As System.IO.StreamWriter = Nothing
        Try
            Dim frmText As frmQueryTextExportor = New frmQueryTextExportor
            Dim blnSelectedHeader As Boolean
            Dim blnSelectedUsingTextNull As Boolean

            Dim strDelimiter As String
            Dim strTextQualifier As String
            Dim i As Integer
            Dim Row As Integer
            Dim drowResult As DataRow
            Dim strResultRow As String
            Dim strTmp As String
            Dim strTmpFinal As String
            Dim TextFilePath As String

            ' The options dialog runs before the save dialog, so backing out of it writes no file.
            frmText.ShowDialog()
            If frmText.SelectedContinue = False Then
                Exit Sub
            End If
            blnSelectedHeader = frmText.SelectedUsingHeader
            blnSelectedUsingTextNull = frmText.SelectedUsingTextNull
            strDelimiter = frmText.SelectedDelimiter
            strTextQualifier = frmText.SelectedTextQualifier

            Dim objOpenDialog As SaveFileDialog = SaveFileDialog1
            objOpenDialog.InitialDirectory = g_objAiFolder.SelectFolder
            objOpenDialog.Title = "Save query result to as formatted text file"
            objOpenDialog.Filter = "Formatted Text File (*.csv)|*.csv|Text File (*.txt)|*.txt|All Files (*.*)|*.*"
            objOpenDialog.FilterIndex = 1
            objOpenDialog.FileName = ""
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)
            TextFilePath = IO.Path.GetFullPath(SaveFileDialog1.FileName)
            ' The file is created before the empty-table check, so an empty result still leaves an
            ' empty file at the chosen path and only logs a message.
            objResultReader = New IO.StreamWriter(TextFilePath)

            If Me.dtbResult.Columns.Count < 1 OrElse Me.dtbResult.Rows.Count < 1 Then
                objResultReader.Close()
                InsertMessage("Empty table", True)
                Exit Sub
            End If
            'export header name
            If blnSelectedHeader = True Then
                ' Column 0 is written with no leading delimiter and each later column is prefixed
                ' with one; the data rows below follow the same pattern.
                strResultRow = strTextQualifier & Me.dtbResult.Columns(0).ColumnName & strTextQualifier
                For i = 1 To Me.dtbResult.Columns.Count - 1
                    strResultRow = strResultRow & strDelimiter & strTextQualifier & Me.dtbResult.Columns(i).ColumnName & strTextQualifier
                Next
                objResultReader.WriteLine(strResultRow)
            End If

            'export record
            'save to single csv file, not split to multiple files
            For Row = 0 To dtbResult.Rows.Count - 1
                drowResult = Me.dtbResult.Rows(Row)

                ' Types are compared by name, ignoring case. For example, with delimiter ',' and
                ' qualifier '"', the row (3, "Ann", DBNull, "") becomes 3,"Ann",Null, when Null
                ' text is chosen, or 3,"Ann",, otherwise.
                If drowResult(0).GetType.Name.ToUpper = "DBNull".ToUpper Then
                    If blnSelectedUsingTextNull = True Then
                        strTmpFinal = "Null"
                    Else
                        strTmpFinal = ""
                    End If
                Else
                    If drowResult(0).GetType.Name.ToUpper = "String".ToUpper Then
                        If Len(CStr(drowResult(0))) = 0 Then
                            strTmpFinal = ""
                        Else
                            strTmpFinal = strTextQualifier & CStr(drowResult(0)) & strTextQualifier
                        End If
                    Else
                        ' Values that are not strings, such as numbers and dates, go through CStr,
                        ' so they follow the current culture's formatting and never get the
                        ' qualifier.
                        strTmpFinal = CStr(drowResult(0))
                    End If
                End If

                'display each record
                For i = 1 To Me.dtbResult.Columns.Count - 1
                    If drowResult(i).GetType.Name.ToUpper = "DBNull".ToUpper Then
                        If blnSelectedUsingTextNull = True Then
                            strTmp = "Null"
                        Else
                            strTmp = ""
                        End If
                    Else
                        If drowResult(i).GetType.Name.ToUpper = "String".ToUpper Then
                            If Len(CStr(drowResult(i))) = 0 Then
                                strTmp = ""
                            Else
                                strTmp = strTextQualifier & CStr(drowResult(i)) & strTextQualifier
                            End If
                        Else
                            strTmp = CStr(drowResult(i))
                        End If
                    End If
                    strTmpFinal = strTmpFinal & strDelimiter & strTmp
                Next
                objResultReader.WriteLine(strTmpFinal)
            Next
            objResultReader.Close()

            MessageBox.Show("The query result was exported successfully.", "Export", MessageBoxButtons.OK, MessageBoxIcon.Information)
            System.Diagnostics.Process.Start(TextFilePath)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
            ' The writer is closed on failure so the partly written file is not left open by this
            ' process.
            If objResultReader IsNot Nothing Then
                objResultReader.Close()
            End If
        End Try

    End Sub

End Class
End Namespace
