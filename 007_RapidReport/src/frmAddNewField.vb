Option Compare Text
Option Explicit On 

Imports System.Data.OleDb
Imports System.Xml

Public Class frmAddNewField
    Inherits System.Windows.Forms.Form

    Private blnReact As Boolean

    ''' <summary>
    ''' Backing field for UserAskCancel. The Closing handler reads it to decide whether
    ''' AddFieldSuccess must be forced back to False, so it has to be cleared before a successful
    ''' Close.
    ''' </summary>
    Private m_blnUserAskCancel As Boolean
    Public Property UserAskCancel() As Boolean
        Get
            Return m_blnUserAskCancel
        End Get
        Set(ByVal Value As Boolean)
            m_blnUserAskCancel = Value
        End Set
    End Property

    ''' <summary>
    ''' Backing field for AddFieldSuccess. It is set True only after both the ALTER and the UPDATE
    ''' in btnOK_Click have completed. The value left here when the form closes tells whether the
    ''' new column was added and filled.
    ''' </summary>
    Private m_blnSuccess As Boolean
    Public Property AddFieldSuccess() As Boolean
        Get
            Return m_blnSuccess
        End Get
        Set(ByVal Value As Boolean)
            m_blnSuccess = Value
        End Set
    End Property

    ''' <summary>
    ''' The complete column list read from the table. It is kept apart from lstAllFields because
    ''' adding a field to the formula removes it from the list box. btnRefresh_Click restores the
    ''' list box from here, and btnOK_Click checks for duplicate names against it.
    ''' </summary>
    Private aAllFieldsFromDB As New ArrayList

    ''' <summary>
    ''' Created in RefreshWhenTableChanged and reused by btnOK_Click, so the Load refresh must have
    ''' succeeded before OK can talk to the database.
    ''' </summary>
    Private cnnCurrentDb As OleDbConnection
    Private cmdCurrentDb As New OleDbCommand
    Private adpCurrentDb As New OleDbDataAdapter
    ''' <summary>
    ''' Holds at most one data row: only the column schema of the table is needed.
    ''' </summary>
    Private dstCurrentTable As New DataSet

    ''' <summary>
    ''' Both flags start pessimistic, so closing the form by any route other than a completed OK
    ''' reports that no field was added.
    ''' </summary>
    Private Sub frmAddNewField_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' Initial setup
            AddFieldSuccess = False
            UserAskCancel = True

            ' 20070723A
            If Len(g_strDbTableNameOriginal) = 0 Then Me.Close()

            ' Now refresh each field
            If (RefreshWhenTableChanged() = False) Then
                Me.Close()
            End If

            ' Initial status bar
            StatusBarPanel1.Text = ""
            StatusBarPanel2.Text = ""

            ' 20070723A
            StatusBar1.Controls.Add(ProgressBar1)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Any close that has not first cleared UserAskCancel (Cancel, the window's close button or a
    ''' failed load) forces AddFieldSuccess to False. Only the success path of btnOK_Click clears
    ''' the flag before closing.
    ''' </summary>
    Private Sub frmAddNewField_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If UserAskCancel = True Then
            AddFieldSuccess = False
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        UserAskCancel = True
        Me.Close()

    End Sub

    ''' <summary>
    ''' Validates the name and formula and backs up the database once. It then adds the new column
    ''' as TEXT(255) and fills every row with the formula, closing the form only if both commands
    ''' succeed.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim i As Integer

        If Len(txtNewFieldName.Text) = 0 Or Len(txtNewFieldCalculation.Text) = 0 Then
            MessageBox.Show("The setup is not complete.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Characters that would read as operators or spaces become underscores. For example, "Net
        ' Price-Tax" becomes "Net_Price_Tax". The cleaned name is written back to the text box so
        ' the user sees what will be created.
        Dim strNewFieldName As String = txtNewFieldName.Text
        strNewFieldName = strNewFieldName.Replace(" ", "_")
        strNewFieldName = strNewFieldName.Replace("+", "_")
        strNewFieldName = strNewFieldName.Replace("-", "_")
        strNewFieldName = strNewFieldName.Replace("*", "_")
        strNewFieldName = strNewFieldName.Replace("/", "_")
        strNewFieldName = strNewFieldName.Replace("?", "_")
        strNewFieldName = strNewFieldName.Replace("&", "_")
        txtNewFieldName.Text = strNewFieldName

        Dim strNewFieldFormula As String = txtNewFieldCalculation.Text
        ' The formula is inserted into SQL as a raw expression, so double-quoted literals are
        ' turned into single-quoted ones. For example, [Name] & "x" becomes [Name] & 'x'.
        strNewFieldFormula = strNewFieldFormula.Replace("""", "'")

        ' Rejects a formula that is only the field name itself, compared case-insensitively. For
        ' example, name Total with formula total is refused.
        If strNewFieldName.ToUpper = strNewFieldFormula.ToUpper Then
            MessageBox.Show("The new field definition is invalid.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Checks against the full column list rather than the list box, so a column already moved
        ' into the formula still counts as taken. The comparison ignores case.
        For i = 0 To aAllFieldsFromDB.Count - 1
            If strNewFieldName.ToUpper = aAllFieldsFromDB(i).FieldName.ToString.ToUpper Then
                MessageBox.Show("The new field name is invalid, as it is already in the table.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Next

        Try
            Dim strSqlCustom As String

            Me.Cursor = Cursors.WaitCursor

            ' 20070723A
            StatusBarPanel1.Style = StatusBarPanelStyle.Text
            StatusBarPanel1.Text = "Progress"
            StatusBarPanel2.Text = ""
            StatusBarPanel2.Style = StatusBarPanelStyle.OwnerDraw
            StatusBar1.Refresh()

            ' Maximum is 4 and each stage sets Value and then calls PerformStep, which adds Step
            ' and stops at Maximum. The bar therefore shows 2, 3, 4 and 4 across the four stages.
            ProgressBar1.Visible = True
            ProgressBar1.Minimum = 0
            ProgressBar1.Maximum = 4
            ProgressBar1.Step = 1

            ProgressBar1.Value = 1
            ProgressBar1.PerformStep()

            ' The database file is copied to Temp\Backup.mdb, overwriting any earlier copy, only
            ' before the first change to it. The global flag then stays True until a failure
            ' resets it, so a later attempt after a failure copies again.
            If g_blnOrioginalFileChange = False Then
                g_blnOrioginalFileChange = True
                g_strDbPathBackup = g_strApplPath & "\Temp\Backup.mdb"
                IO.File.Copy(g_strOriginalDbPath, g_strDbPathBackup, True)
            End If

            ProgressBar1.Value = 2
            ProgressBar1.PerformStep()

            ' The new column is always text, up to 255 characters, whatever type the formula
            ' produces.
            strSqlCustom = "ALTER TABLE [" _
                    & g_strDbTableNameOriginal & "] ADD COLUMN [" _
                    & strNewFieldName & "] TEXT(255)"

            ' The connection was closed at the end of RefreshWhenTableChanged, so it is reopened
            ' here. The same command object carries both statements on this connection.
            Call cnnCurrentDb.Open()
            cmdCurrentDb.Connection = cnnCurrentDb
            cmdCurrentDb.CommandText = strSqlCustom
            cmdCurrentDb.ExecuteNonQuery()

            ProgressBar1.Value = 3
            ProgressBar1.PerformStep()

            ' There is no WHERE clause, so every row receives the formula evaluated against its
            ' own values. For example, [Qty] * [Price] stores each row's own product as text.
            strSqlCustom = "UPDATE [" _
                & g_strDbTableNameOriginal _
                & "] SET [" _
                & g_strDbTableNameOriginal _
                & "].[" _
                & strNewFieldName _
                & "] = " _
                & strNewFieldFormula
            cmdCurrentDb.CommandText = strSqlCustom
            cmdCurrentDb.ExecuteNonQuery()

            ProgressBar1.Value = 4
            ProgressBar1.PerformStep()

            Call cnnCurrentDb.Close()

            AddFieldSuccess = True

        Catch ex As Exception
            ' The backup flag is reset so the next attempt takes a fresh backup. A DROP COLUMN is
            ' then tried to remove a column that the ALTER may already have created. If the column
            ' does not exist, that error is swallowed.
            AddFieldSuccess = False
            g_blnOrioginalFileChange = False

            MessageBox.Show("Could not add new field [" & strNewFieldName & "]." & vbCrLf & Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)

            Try
                cmdCurrentDb.CommandText = "ALTER TABLE [" _
                        & g_strDbTableNameOriginal & "] DROP COLUMN [" _
                        & strNewFieldName & "]"
                cmdCurrentDb.ExecuteNonQuery()

                Call cnnCurrentDb.Close()
            Catch ex2 As Exception

            End Try

            StatusBarPanel2.Style = StatusBarPanelStyle.Text
            ProgressBar1.Visible = False
            ' The empty first branch only avoids reading State when no connection object exists.
            If cnnCurrentDb Is Nothing Then
            ElseIf cnnCurrentDb.State = ConnectionState.Open Then
                Call cnnCurrentDb.Close()
            End If
            ' Exit Sub still runs the Finally block. The form stays open so the user can correct
            ' the name or formula and press OK again.
            Exit Sub

        Finally
            StatusBarPanel2.Style = StatusBarPanelStyle.Text
            ProgressBar1.Visible = False
            Me.Cursor = Cursors.Default
        End Try

        ' Reached only on success. Clearing the flag before Close keeps the Closing handler from
        ' overwriting AddFieldSuccess = True.
        UserAskCancel = False
        Me.Close()

    End Sub

    ''' <summary>
    ''' Points the shared connection-string object at the original database and builds a fresh
    ''' connection. It then reads one row of the table to learn its column names and .NET types.
    ''' Each column becomes a clsValidValueList_RR item with category AllFields, added both to the
    ''' list box and to aAllFieldsFromDB.
    ''' </summary>
    Private Function RefreshWhenTableChanged() As Boolean

        If IO.File.Exists(g_strOriginalDbPath) = False Then
            Return False
        Else
            g_objDbConnString.ConnectionFilePath = g_strOriginalDbPath
        End If

        Dim strDbConnStr As String

        Dim i As Integer
        Dim strColumnName As String
        Dim strColumnDataType As String

        strDbConnStr = g_objDbConnString.ConnectionString
        cnnCurrentDb = New OleDbConnection(strDbConnStr)

        Dim strSqlCustom As String = "SELECT * FROM [" _
                & g_strDbTableNameOriginal & "]"

        Try

            adpCurrentDb.SelectCommand = New OleDbCommand(strSqlCustom, cnnCurrentDb)
            dstCurrentTable.Clear()
            ' Loads at most one row (start record 0, max 1) into a table named TableHeadersOnly.
            ' The column schema is complete even when the database table has no rows.
            adpCurrentDb.Fill(dstCurrentTable, 0, 1, "TableHeadersOnly")

            aAllFieldsFromDB.Clear()
            lstAllFields.Items.Clear()
            Dim objValue As clsValidValueList_RR

            ' Columns are taken in table order, and the position i is passed to each item.
            For i = 0 To dstCurrentTable.Tables("TableHeadersOnly").Columns.Count - 1
                strColumnName = dstCurrentTable.Tables("TableHeadersOnly").Columns(i).ColumnName.ToString
                strColumnDataType = dstCurrentTable.Tables("TableHeadersOnly").Columns(i).DataType.ToString
                objValue = New clsValidValueList_RR("FieldsSetup", strColumnName, strColumnDataType, "AllFields", i, g_strDbTableNameOriginal, True)
                lstAllFields.Items.Add(objValue)
                aAllFieldsFromDB.Add(objValue)
            Next

            RefreshWhenTableChanged = True
            cnnCurrentDb.Close()

            Return True

        Catch ex As Exception
            MessageBox.Show("Unable to open the database file." & vbCrLf & Err.Description, "System Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Double-click and the Add button share AddNewFieldFromList, behind the same empty-selection
    ''' guard.
    ''' </summary>
    Private Sub lstAllFields_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAllFields.DoubleClick

        If lstAllFields.SelectedIndex = -1 Or lstAllFields.Items.Count = 0 Then
            Exit Sub
        End If

        AddNewFieldFromList()

    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        If lstAllFields.SelectedIndex = -1 Or lstAllFields.Items.Count = 0 Then
            Exit Sub
        End If

        AddNewFieldFromList()

    End Sub

    ''' <summary>
    ''' Appends the selected field, in brackets and space-separated, to the formula, then removes it
    ''' from the list so each column is offered once until Refresh. The selection stays on the same
    ''' index, or moves to the new last item when the last one was taken. For example, with 3 items,
    ''' taking index 2 selects index 1, and taking index 0 selects the item that moved into index 0.
    ''' </summary>
    Private Function AddNewFieldFromList() As Boolean

        Dim strItems As String = "[" & lstAllFields.Items(lstAllFields.SelectedIndex).FieldName.ToString & "]"
        If Len(txtNewFieldCalculation.Text) = 0 Then
            txtNewFieldCalculation.Text = strItems
        Else
            txtNewFieldCalculation.Text = txtNewFieldCalculation.Text & " " & strItems
        End If

        Dim intCurrentIndex As Integer = lstAllFields.SelectedIndex
        If intCurrentIndex = lstAllFields.Items.Count - 1 Then
            lstAllFields.Items.RemoveAt(intCurrentIndex)
            lstAllFields.SelectedIndex = lstAllFields.Items.Count - 1
        Else
            lstAllFields.Items.RemoveAt(intCurrentIndex)
            lstAllFields.SelectedIndex = intCurrentIndex
        End If

    End Function

    ''' <summary>
    ''' Restores the full column list from memory and clears the name and formula. The database is
    ''' not read again.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click

        Dim i As Integer
        txtNewFieldName.Text = ""
        txtNewFieldCalculation.Text = ""
        lstAllFields.Items.Clear()
        For i = 0 To aAllFieldsFromDB.Count - 1
            lstAllFields.Items.Add(aAllFieldsFromDB(i))
        Next

    End Sub

    ''' <summary>
    ''' Shows a live "[name] = " prefix in front of the formula box.
    ''' </summary>
    Private Sub txtNewFieldName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNewFieldName.TextChanged
        If Len(txtNewFieldName.Text) = 0 Then
            lblShowFieldName.Text = "Field under editing"
        Else
            lblShowFieldName.Text = "[" & txtNewFieldName.Text & "] = "
        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick an XML template and loads it through OpenSavedTemplate. A path that no
    ''' longer exists after the dialog returns is silently ignored.
    ''' </summary>
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click

        Dim strGivenFilePath As String
        Try
            With OpenFileDialog1
                .FileName = ""
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open the Adding New Field template"
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
            End With

            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then

                ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)

                strGivenFilePath = System.IO.Path.GetFullPath(OpenFileDialog1.FileName)

                If IO.File.Exists(strGivenFilePath) = False Then Exit Sub

                OpenSavedTemplate(strGivenFilePath)

            End If

        Catch
            MessageBox.Show("Could not open the file" & vbCrLf & Err.Description, "System Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Reads the template into a DataSet and takes its FieldsValidValueList table. Only rows whose
    ''' FieldTableName is FieldsSetup are used: their category decides whether a row fills the name
    ''' box, the formula box or the field list. Other rows are skipped.
    ''' </summary>
    Private Sub OpenSavedTemplate(ByVal strGivenFilePath As String)

        Dim xmlRdr As XmlTextReader

        Dim objDsValidValueTemplate As New DataSet
        Dim objValidValueTemplateTbl As New DataTable

        Try

            xmlRdr = New XmlTextReader(strGivenFilePath)
            ' With no resolver, external resources referenced by the XML file are not fetched
            ' while reading.
            xmlRdr.XmlResolver = Nothing

            objDsValidValueTemplate.Clear()
            objDsValidValueTemplate.ReadXml(xmlRdr)

            ' If the file has no FieldsValidValueList table, this is Nothing, and the Rows check
            ' below throws into the Catch.
            objValidValueTemplateTbl = objDsValidValueTemplate.Tables("FieldsValidValueList")

            xmlRdr.Close()

            ' Start checking the content

            If objValidValueTemplateTbl.Rows.Count = 0 Then
                MessageBox.Show("Your template is empty", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim objRow As DataRow
            Dim objValue As clsValidValueList_RR
            Dim i As Integer

            ' The list and both boxes are cleared before rows are read. A row with a missing value
            ' makes CType throw, leaving only the rows read so far.
            lstAllFields.Items.Clear()
            txtNewFieldName.Text = ""
            txtNewFieldCalculation.Text = ""
            For i = 0 To objValidValueTemplateTbl.Rows.Count - 1
                objRow = objValidValueTemplateTbl.Rows(i)
                objValue = New clsValidValueList_RR
                objValue.FieldTableName = CType(objRow.Item("FieldTableName"), String)
                objValue.FieldName = CType(objRow.Item("FieldName"), String)
                objValue.FieldDataFormat = CType(objRow.Item("FieldDataFormat"), String)
                objValue.FieldValidValue = CType(objRow.Item("FieldValidValue"), String)
                objValue.FieldCategory = CType(objRow.Item("FieldCategory"), String)
                objValue.FieldDescription = CType(objRow.Item("FieldDescription"), String)
                objValue.FieldFlag = CType(objRow.Item("FieldFlag"), Boolean)

                If objValue.FieldTableName.ToUpper = "FieldsSetup".ToUpper Then

                    If objValue.FieldCategory.ToUpper = "NewAddedFieldName".ToUpper Then
                        txtNewFieldName.Text = objValue.FieldName
                    End If
                    ' The formula is stored in the FieldName column, just as
                    ' WriteBackNewFieldSetupAsXML writes it.
                    If objValue.FieldCategory.ToUpper = "NewAddedFieldCalculation".ToUpper Then
                        txtNewFieldCalculation.Text = objValue.FieldName
                    End If
                    If objValue.FieldCategory.ToUpper = "AllFields".ToUpper Then
                        lstAllFields.Items.Add(objValue)
                    End If
                End If
            Next

            ' Records the loaded template as the Step0 autopilot file.
            g_Step0AutoPilot.Enabled = True
            g_Step0AutoPilot.AutoPilotName = "Step0"
            g_Step0AutoPilot.AutoPilotPath = strGivenFilePath

        Catch
            MessageBox.Show("Could not open the template." & vbCrLf & Err.Description, "System Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If Not xmlRdr Is Nothing Then xmlRdr.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Asks for a target path and writes the current setup there as a template.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        With SaveFileDialog1
            .FileName = ""
            .InitialDirectory = g_objAiFolder.SelectFolder
            .Title = "Save the Adding New Field Template As"
            .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
            .FilterIndex = 1
        End With

        Dim strGivenFilePath As String = ""

        Try
            If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then

                ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)

                strGivenFilePath = System.IO.Path.GetFullPath(SaveFileDialog1.FileName)

                If WriteBackNewFieldSetupAsXML(strGivenFilePath) = True Then
                    MessageBox.Show("Template file was saved successfully.", "Save Template", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            End If
        Catch
            MessageBox.Show("Could not save file" & vbCrLf & strGivenFilePath & vbCrLf & Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' The latest template is first copied to the target path, and the function returns False if
    ''' that fails. The template at g_strValidValueTemplatePath is then read only to obtain the
    ''' FieldsValidValueList table with its columns. That table is refilled from the form and
    ''' written to the chosen path.
    ''' </summary>
    Private Function WriteBackNewFieldSetupAsXML(ByVal strGivenFilePath As String) As Boolean

        Dim xmlRdr As XmlTextReader

        Try

            If MakeCopyFromLatestTemplate_ValiValueList(strGivenFilePath) = False Then Return False

            Dim objDsValidValueTemplate As New DataSet
            Dim objValidValueTemplateTbl As New DataTable

            Try

                xmlRdr = New XmlTextReader(g_strValidValueTemplatePath)

                objDsValidValueTemplate.Clear()
                objDsValidValueTemplate.ReadXml(xmlRdr)

                objValidValueTemplateTbl = objDsValidValueTemplate.Tables("FieldsValidValueList")

                xmlRdr.Close()

            Catch ex As Exception
                MessageBox.Show("XML file handler failed." & vbCrLf & Err.Description, "System error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            Finally
                If Not xmlRdr Is Nothing Then xmlRdr.Close()
            End Try

            ' Start writing

            Try

                ' Rows are cleared but the columns are kept, so the saved file has the template's
                ' schema and can be read back by OpenSavedTemplate.
                objValidValueTemplateTbl.Rows.Clear()

                Dim objRow As DataRow

                Dim i As Integer
                ' Only items still in the list box are written, so columns already moved into the
                ' formula are left out of the saved list.
                For i = 0 To lstAllFields.Items.Count - 1
                    objRow = objValidValueTemplateTbl.NewRow
                    objRow.Item("FieldTableName") = lstAllFields.Items(i).FieldTableName.ToString
                    objRow.Item("FieldName") = lstAllFields.Items(i).FieldName.ToString
                    objRow.Item("FieldDataFormat") = lstAllFields.Items(i).FieldDataFormat.ToString
                    objRow.Item("FieldValidValue") = lstAllFields.Items(i).FieldValidValue.ToString
                    ' Category is forced to AllFields so OpenSavedTemplate puts these items back
                    ' into the list.
                    objRow.Item("FieldCategory") = "AllFields"
                    objRow.Item("FieldDescription") = lstAllFields.Items(i).FieldDescription.ToString
                    objRow.Item("FieldFlag") = True
                    objValidValueTemplateTbl.Rows.Add(objRow)
                Next

                ' The name and the formula are saved as two extra FieldsSetup rows. Both keep
                ' their text in FieldName and are told apart by FieldCategory.
                objRow = objValidValueTemplateTbl.NewRow
                objRow.Item("FieldTableName") = "FieldsSetup"
                objRow.Item("FieldName") = txtNewFieldName.Text
                objRow.Item("FieldDataFormat") = ""
                objRow.Item("FieldValidValue") = ""
                objRow.Item("FieldCategory") = "NewAddedFieldName"
                objRow.Item("FieldDescription") = ""
                objRow.Item("FieldFlag") = True
                objValidValueTemplateTbl.Rows.Add(objRow)

                objRow = objValidValueTemplateTbl.NewRow
                objRow.Item("FieldTableName") = "FieldsSetup"
                objRow.Item("FieldName") = txtNewFieldCalculation.Text
                objRow.Item("FieldDataFormat") = ""
                objRow.Item("FieldValidValue") = ""
                objRow.Item("FieldCategory") = "NewAddedFieldCalculation"
                objRow.Item("FieldDescription") = ""
                objRow.Item("FieldFlag") = True
                objValidValueTemplateTbl.Rows.Add(objRow)

                ' WriteXml replaces whatever the earlier copy step placed at this path.
                objDsValidValueTemplate.WriteXml(strGivenFilePath)

                objValidValueTemplateTbl.AcceptChanges()
                objDsValidValueTemplate.AcceptChanges()

                ' A saved template also becomes the Step0 autopilot file, as in OpenSavedTemplate.
                g_Step0AutoPilot.Enabled = True
                g_Step0AutoPilot.AutoPilotName = "Step0"
                g_Step0AutoPilot.AutoPilotPath = strGivenFilePath

            Catch ex As Exception
                MessageBox.Show(Err.Description, "System error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End Try

            objDsValidValueTemplate.Dispose()

            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Panel 2 is owner-drawn only while btnOK_Click is working. Each redraw then moves the
    ''' progress bar onto that panel's bounds.
    ''' </summary>
    Private Sub StatusBar1_DrawItem(ByVal sender As Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles StatusBar1.DrawItem
        If sbdevent.Panel Is StatusBarPanel2 Then
            ProgressBar1.Bounds = New Rectangle(sbdevent.Bounds.X, sbdevent.Bounds.Y, sbdevent.Bounds.Width, sbdevent.Bounds.Height)
        End If
    End Sub

    ''' <summary>
    ''' Selects the item under the pointer, or the last item when the click falls below the list,
    ''' and starts a text drag of it. A double click (Clicks = 2) skips the drag so the DoubleClick
    ''' handler can run.
    ''' </summary>
    Private Sub lstAllFields_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstAllFields.MouseDown
        ' http://www.codeproject.com/csharp/DragNDropListBox.asp

        Try
            sender.Focus()
            sender.SelectedIndex = sender.IndexFromPoint(New System.Drawing.Point(e.X, e.Y))

            If sender.SelectedIndex = -1 AndAlso sender.Items.Count > 0 Then
                sender.SelectedIndex = sender.Items.Count - 1
            End If

            If lstAllFields.SelectedIndex = -1 Then
                Exit Sub
            End If

            If e.Clicks = 2 Then
                Exit Sub
            End If

            Dim s As String = lstAllFields.Items(lstAllFields.SelectedIndex).ToString
            ' The drag carries the item's ToString text. Unlike AddNewFieldFromList, dragging
            ' leaves the item in the list.
            lstAllFields.DoDragDrop(s, DragDropEffects.Move)

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Only plain text drops are accepted, which matches the string started by
    ''' lstAllFields_MouseDown.
    ''' </summary>
    Private Sub txtNewFieldCalculation_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtNewFieldCalculation.DragEnter
        If e.Data.GetDataPresent(DataFormats.Text) Then e.Effect = DragDropEffects.Move Else e.Effect = DragDropEffects.None
    End Sub

    ''' <summary>
    ''' Uses the same bracket-and-space joining as AddNewFieldFromList. For example, dropping Qty
    ''' onto "[Price] *" gives "[Price] * [Qty]".
    ''' </summary>
    Private Sub txtNewFieldCalculation_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtNewFieldCalculation.DragDrop
        If Len(txtNewFieldCalculation.Text) = 0 Then
            txtNewFieldCalculation.Text = "[" & e.Data.GetData(DataFormats.Text).ToString & "]"
        Else
            txtNewFieldCalculation.Text = txtNewFieldCalculation.Text & " [" & e.Data.GetData(DataFormats.Text).ToString & "]"
        End If
    End Sub

End Class
