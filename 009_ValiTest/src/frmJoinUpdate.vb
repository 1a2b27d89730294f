' Lets the user build a join-and-update job on a table in the current Access database, and on
' closing asks whether to run it. The caller sets the input properties (table name, database path,
' field-name list) before showing the form, and reads back the SQL statement, the description and
' the cancel flag afterwards. The Add buttons turn text typed by the user into bracketed "[Field]
' ..." entries in the update, local-condition and external-condition lists. Preview and Create
' fill the grid from the database. Create disables itself on success, and that disabled state is
' what lets FormClosing offer to run the update and save the setup as XML in the user temp folder.
' Load reads that same XML back in autopilot mode to flag changed inputs. Option Compare Text
' makes plain string "=" and "<>" comparisons in this file case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports EltaTix
Imports System.Xml

Partial Public Class frmJoinUpdate
    Inherits System.Windows.Forms.Form

#Region "Form Global Variables"

#End Region

#Region "Controls"

#End Region

#Region "Public variables for output"

    ''' <summary>
    ''' lnkPreview sets this to a plain SELECT when no join fields exist, and FillOutDatagrid uses
    ''' it as the command text, so it must be assigned before that function runs.
    ''' </summary>
    Public Property SQL_Statement() As String

        Get
            Return m_strSQL
        End Get

        Set(ByVal Value As String)
            m_strSQL = Value
        End Set
    End Property

    ''' <summary>
    ''' FormClosing appends a line naming the saved template file, but only after a successful save;
    ''' otherwise the text is left as it was.
    ''' </summary>
    Public Property UpdatesDescription() As String

        Get
            Return m_strDescription
        End Get

        Set(ByVal Value As String)
            m_strDescription = Value
        End Set
    End Property

    ''' <summary>
    ''' Load and the Close button set this to False; the Cancel button, a No answer and a failed
    ''' update set it to True. FormClosing checks it to decide whether to prompt at all.
    ''' </summary>
    Public Property UserCanceled() As Boolean

        Get
            Return m_blnUserCancel
        End Get

        Set(ByVal Value As Boolean)
            m_blnUserCancel = Value
        End Set
    End Property

    ''' <summary>
    ''' This must be assigned before the form loads, because Load walks it to fill both the local
    ''' field list and the update-target combo box; if it is Nothing, Load's handler shows the error
    ''' instead.
    ''' </summary>
    Public Property aFiledNamesListFromDB() As ArrayList

        Get
            Return m_aFiledNamesListFromDB
        End Get

        Set(ByVal Value As ArrayList)
            m_aFiledNamesListFromDB = Value
        End Set
    End Property

    ''' <summary>
    ''' Load shows this in the table label, and the no-join preview uses it as both the column
    ''' qualifier and the FROM table.
    ''' </summary>
    Public Property InputDataTableName() As String

        Get
            Return m_strResultTableName
        End Get

        Set(ByVal value As String)
            m_strResultTableName = value
        End Set
    End Property

    ''' <summary>
    ''' FillOutDatagrid copies this into g_objDbConnString.ConnectionFilePath before reading the
    ''' connection string, so each query opens this file.
    ''' </summary>
    Public Property CurrentDatabasePath() As String

        Get
            Return m_strCurrentDBPath
        End Get

        Set(ByVal value As String)
            m_strCurrentDBPath = value
        End Set
    End Property

#End Region

#Region "Compare to Last Wise Setup"

    ''' <summary>
    ''' Reads a previously saved setup file and, for each remembered value, marks the matching
    ''' control with ErrorProvider1 when the current form value differs; it never changes the form's
    ''' values. For example, a saved Precision of "2" with "3" in txtPrecision puts the "Value
    ''' changed" mark on txtPrecision.
    ''' </summary>
    Private Sub CompareToLastSetup(ByVal strGivenPath As String)
        Dim aTmp_DS As New DataSet
        Dim myVVLTable As New DataTable
        Dim aVVLClass As clsValidValueList
        Dim blnExist As Boolean
        Dim blnTestOK As Boolean

        Try

            ' Please note: I can still use the dataset reading without the actucal validation
            ' of the file to read its contents
            ' However, if the file is invalid, my program reading code must be able to handle it
            Dim objXmlReader As New XmlTextReader(strGivenPath)
            ' With no resolver, the reader does not fetch external resources such as DTDs that the
            ' file refers to.
            objXmlReader.XmlResolver = Nothing
            aTmp_DS.Clear()
            Try
                ' ReadXml infers the tables from the file. The Finally block releases the file
                ' even when parsing throws, and the outer Catch then reports the failure.
                aTmp_DS.ReadXml(objXmlReader)
            Finally
                objXmlReader.Close()
            End Try
            ' If the file has no FieldsValidValueList table, this yields Nothing and the row count
            ' check throws, which ends in the "Could not open the file" message.
            myVVLTable = aTmp_DS.Tables("FieldsValidValueList")
            objXmlReader.Close()

            ' An empty saved list leaves nothing to compare, so no control gets marked.
            If myVVLTable.Rows.Count = 0 Then
                Exit Sub
            End If

            blnExist = False
            blnTestOK = True
            Dim i As Integer
            Dim j As Integer

            Dim drTempRow As DataRow

            ' Each row holds one saved setting. The CStr conversions throw on a missing column or
            ' a DBNull cell, and that aborts the whole comparison through the Catch.
            For i = 0 To myVVLTable.Rows.Count - 1
                drTempRow = myVVLTable.Rows(i)

                aVVLClass = New clsValidValueList
                aVVLClass.FieldTableName = CStr(drTempRow("FieldTableName"))
                aVVLClass.FieldName = CStr(drTempRow("FieldName"))
                aVVLClass.FieldDataFormat = CStr(drTempRow("FieldDataFormat"))
                aVVLClass.FieldValidValue = CStr(drTempRow("FieldValidValue"))
                aVVLClass.FieldDescription = CStr(drTempRow("FieldDescription"))

                If aVVLClass.FieldName.ToUpper = "ExtDBPath".ToUpper Then
                    If txtLinkDBPath.Text.ToUpper <> aVVLClass.FieldValidValue.ToUpper Then
                        ErrorProvider1.SetError(txtLinkDBPath, "Value changed when used in last time")
                    End If
                End If

                If aVVLClass.FieldName.ToUpper = "Precision".ToUpper Then
                    If txtPrecision.Text.ToUpper <> aVVLClass.FieldValidValue.ToUpper Then
                        ErrorProvider1.SetError(txtPrecision, "Value changed when used in last time")
                    End If
                End If

                ' The joined-field check runs only when exactly one join field is listed; with
                ' zero or two or more items this setting is ignored.
                If aVVLClass.FieldName.ToUpper = "JoinedField".ToUpper Then
                    If lstJoinedFields.Items.Count = 1 Then
                        If lstJoinedFields.Items.Item(0).ToUpper <> aVVLClass.FieldValidValue.ToUpper Then
                            ErrorProvider1.SetError(lstJoinedFields, "Value changed when used in last time")
                        End If
                    End If
                End If

                ' Every saved calculation field must appear somewhere in lstCalFields. The first
                ' one that is missing marks the list, and blnTestOK = False stops later rows from
                ' being checked. For example, with saved A, B, C and a list holding A and C, B is
                ' flagged and C is never tested. An empty list is never flagged.
                If aVVLClass.FieldName.ToUpper = "CalculationField".ToUpper Then
                    blnExist = False
                    If lstCalFields.Items.Count >= 1 And blnTestOK = True Then
                        For j = 0 To lstCalFields.Items.Count - 1
                            If lstCalFields.Items.Item(j).ToUpper = aVVLClass.FieldValidValue.ToUpper Then
                                blnExist = True
                                Exit For
                            End If
                        Next
                        If Not blnExist Then
                            ErrorProvider1.SetError(lstCalFields, "Value changed when used in last time")
                            blnTestOK = False
                        End If
                    End If
                End If

            Next

        Catch ex As Exception
            ' Err.Description and Err.Number reflect the exception just caught, so the dialog
            ' shows that failure's text and code.
            MessageBox.Show("Could not open the file" & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try

    End Sub

#End Region


    ''' <summary>
    ''' Closing with UserCanceled = False lets FormClosing reach the save prompt, provided Create
    ''' has already succeeded.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click

        UserCanceled = False
        Me.Close()

    End Sub

    ''' <summary>
    ''' Setting the flag before Close makes FormClosing just close the connection and skip the
    ''' prompt.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        UserCanceled = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Decides what closing means. If Create is still enabled, nothing has been built, so the close
    ''' counts as a cancel. An explicit cancel only closes the connection. Otherwise a Yes/No/Cancel
    ''' prompt chooses between running the update and saving the setup, discarding, or staying open.
    ''' </summary>
    Private Sub frmJoinUpdate_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try

            ' Added to handle when the close button is clicked
            If btnCreate.Enabled = True Then
                ' This path returns before cnnDb.Close, so the connection is left in whatever
                ' state the last preview left it.
                UserCanceled = True
                Exit Sub
            End If

            If UserCanceled = True Then
                cnnDb.Close()
                Exit Sub
            End If

            Dim dlgResult As DialogResult
            ' Yes runs the update and then saves the template, No marks the run as cancelled and
            ' closes, and Cancel keeps the form open.
            dlgResult = MessageBox.Show("Do you want to save the change?" & vbCrLf & _
                                        "If you make any changes to the data, please click the refresh button to refresh the user interface.", _
                                        EPI_ProductName_VT, _
                                        MessageBoxButtons.YesNoCancel, _
                                        MessageBoxIcon.Question)

            If dlgResult = Windows.Forms.DialogResult.Yes Then

                ' Run the SQL
                ' Run the update query for processing
                InsertMessage("Please be patient while system is updating your data ......", False)

                ' On failure the method returns before the setup file is written and before the
                ' connection close at the end.
                If (RunUpdateJoinSQL() = False) Then
                    ' Set it to ture in order not to trigger the SQL again
                    UserCanceled = True
                    Exit Sub
                End If

                ' Then save the config file for next time use
                If GetTempDirectoryReady() = False Then
                    ' At this point the update has already run; only the template save and the
                    ' description note are skipped.
                    Exit Sub
                End If

                Dim strFilePath As String
                ' The file name is fixed, so each successful save overwrites the last one. Load
                ' builds the same path for CompareToLastSetup, so the two must stay in step.
                strFilePath = g_strUserTempFolder & "\_" & "AdvCalculation.xml"

                ' This runs directly before aSavedTemplateAsVVLCollection is written, so whatever
                ' it gathers from the form is in place for the save.
                ScanSetup()

                If SaveValidValueListCollection(aSavedTemplateAsVVLCollection, True, strFilePath) Then
                    InsertMessage("Calculation setup was saved as " & strFilePath, False)
                    ' This is appended only when SaveValidValueListCollection returned True.
                    UpdatesDescription = UpdatesDescription & vbCrLf & "     Join calculation template is saved at " & strFilePath
                End If
            ElseIf dlgResult = Windows.Forms.DialogResult.Cancel Then
                ' Setting e.Cancel keeps the form open with all inputs intact, so the user can
                ' keep editing and close again later.
                e.Cancel = True
                Exit Sub
            ElseIf dlgResult = Windows.Forms.DialogResult.No Then
                UserCanceled = True
            End If

            ' This is reached after a successful Yes and after a No; failed or early-exit paths
            ' return above it.
            cnnDb.Close()

        Catch ex As Exception
            ' No path here sets e.Cancel, so the form still closes after this message.
            MessageBox.Show(Err.Description & vbCrLf & vbCrLf & _
                            "The change you made is not saved", _
                            "Error Number: " & Err.Number, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Stop)
        End Try

    End Sub

    ''' <summary>
    ''' Fills the field lists from the input properties, docks the progress bar in the status bar
    ''' and clears the cancel flag. When both autopilot flags are on, it loads and applies the
    ''' autopilot setup and then compares it with the last saved setup.
    ''' </summary>
    Private Sub frmJoinUpdate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            Dim i As Integer
            InsertMessage("-- Current working on DB: " & CurrentDatabasePath, False)
            lblTableName.Text = InputDataTableName

            For i = 0 To aFiledNamesListFromDB.Count - 1
                lstAllFieldsFromLocalTable.Items.Add(aFiledNamesListFromDB.Item(i))
                cboAllFieldsForUpdateSet.Items.Add(aFiledNamesListFromDB.Item(i))
            Next

            ' Adding the bar to the status bar's Controls moves it onto the status bar. It stays
            ' hidden until some code shows it.
            StatusBar1.Controls.Add(ProgressBar1)
            ProgressBar1.Visible = False

            UserCanceled = False

            If g_RunAutoPilot.Enabled = True And g_CalculationAutoPilot.Enabled = True Then
                ' A missing autopilot file ends Load quietly, so the comparison with the last
                ' setup is skipped too.
                If Not System.IO.File.Exists(g_CalculationAutoPilot.AutoPilotPath) Then Exit Sub

                ' ApplySetup runs only when the file opened; the comparison below runs either way.
                If OpenCalculationSetup(g_CalculationAutoPilot.AutoPilotPath) Then
                    ApplySetup()
                End If

                ' Then save the config file for next time use
                If GetTempDirectoryReady() = False Then
                    Exit Sub
                End If

                Dim strPath As String
                strPath = g_strUserTempFolder & "\_" & "AdvCalculation.xml"

                If System.IO.File.Exists(strPath) Then
                    ' Comparing after ApplySetup marks the autopilot values that differ from the
                    ' previous saved run.
                    CompareToLastSetup(strPath)
                End If

            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try

    End Sub

    ''' <summary>
    ''' Builds "[Target] = expression" from the chosen target field and the formula box, and adds it
    ''' to lstUpdateSets unless the same text is already there.
    ''' </summary>
    Private Sub btnAddSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddSetup.Click
        Try
            ' With no target chosen, nothing is changed.
            If cboAllFieldsForUpdateSet.SelectedIndex = -1 Then Return

            SimpleCheckInput()

            Dim i As Integer
            Dim isNew As Boolean
            Dim strNewSetUp As String
            Dim strSelected As String
            Dim strTemp As String
            strSelected = cboAllFieldsForUpdateSet.SelectedItem.ToString

            strTemp = txtFormular.Text
            ' The target field's name, bracketed or bare, is removed when it leads the text as a
            ' left-hand side, so the box holds only the right-hand side. For target Price,
            ' "[Price] = [Price]*1.1" becomes "[Price]*1.1", giving "[Price] = [Price]*1.1".
            strTemp = System.Text.RegularExpressions.Regex.Replace(strTemp, "^\s*\[" & System.Text.RegularExpressions.Regex.Escape(strSelected) & "\]\s*=\s*", "")
            strTemp = System.Text.RegularExpressions.Regex.Replace(strTemp, "^\s*" & System.Text.RegularExpressions.Regex.Escape(strSelected) & "\s*=\s*", "")

            txtFormular.Text = strTemp

            ' The formula box now holds the stripped text, so it shows exactly the right-hand side
            ' stored in the new entry.
            strNewSetUp = "[" & strSelected & "] = " & txtFormular.Text

            isNew = True
            ' Duplicates are found by exact text under Option Compare Text, so case is ignored but
            ' spacing counts: "[Price] = [Price]*1.1" and "[Price] = [Price] * 1.1" both get
            ' added.
            For i = 0 To lstUpdateSets.Items.Count - 1
                If lstUpdateSets.Items.Item(i).ToString = strNewSetUp Then
                    isNew = False
                    Exit For
                End If
            Next

            If isNew = True Then
                lstUpdateSets.Items.Add(strNewSetUp)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try

    End Sub

    ''' <summary>
    ''' Handles the local-condition button. It removes the selected field's name from the condition
    ''' text and stores the rest prefixed with "[Field] ", and with the field inserted again after
    ''' the first " OR ".
    ''' </summary>
    Private Sub btnAddCondition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddConditionLocal.Click
        Try

            If lstAllFieldsFromLocalTable.SelectedIndex = -1 Then Return

            SimpleCheckInput()


            Dim i As Integer
            Dim isNew As Boolean
            Dim strNewSetUp As String
            Dim strSelected As String
            Dim strTemp As String
            Dim strOutPut As String
            strSelected = lstAllFieldsFromLocalTable.SelectedItem.ToString

            strTemp = txtConditionLocal.Text
            strTemp = strTemp.Replace("[" & strSelected & "]", "")
            ' Removes the bare name only where no letter, digit or underscore touches it and where
            ' a "]" does not follow before the next "[". For field Qty, "Qty > 5" becomes " > 5",
            ' while "[Qty Total]" and "MaxQty" are kept.
            strTemp = System.Text.RegularExpressions.Regex.Replace(strTemp, "(?<!\w)" & System.Text.RegularExpressions.Regex.Escape(strSelected) & "(?!\w)(?![^\[]*\])", "")

            txtConditionLocal.Text = strTemp

            ' If only the field name was typed, the box is now empty and no condition is added.
            If Len(strTemp) = 0 Then
                Exit Sub
            End If

            strOutPut = ""
            ' For field Qty and text "> 5 OR < 2", " OR " starts at position 4, so Mid(…, 1, 7)
            ' gives "> 5 OR " and Mid(…, 8) gives "< 2". That yields "[Qty] > 5 OR [Qty] < 2".
            If InStr(strTemp, " OR ", CompareMethod.Text) = 0 Then
                strOutPut = "[" & strSelected & "] " & txtConditionLocal.Text
            Else
                ' Therer are OR condtions
                strOutPut = "[" & strSelected & "] " & Mid(txtConditionLocal.Text, 1, InStr(strTemp, " OR ", CompareMethod.Text) + 3) & _
                            "[" & strSelected & "] " & Mid(txtConditionLocal.Text, InStr(strTemp, " OR ", CompareMethod.Text) + 4)
            End If

            strNewSetUp = strOutPut

            isNew = True
            Dim strTempT As String
            strTempT = ""
            ' The duplicate test strips every space, so "[Qty]  > 5" matches an existing "[Qty] >
            ' 5".
            For i = 0 To lstConditionLocal.Items.Count - 1
                strTempT = lstConditionLocal.Items.Item(i).ToString
                If strTempT.Replace(" ", "") = strNewSetUp.Replace(" ", "") Then
                    isNew = False
                    Exit For
                End If
            Next

            If isNew = True Then
                lstConditionLocal.Items.Add(strNewSetUp)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Does the same job as the local-condition handler for the external table's fields, except
    ''' that the name is removed with plain case-sensitive String.Replace calls instead of the
    ''' word-boundary pattern.
    ''' </summary>
    Private Sub btnAddConditionExternal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddConditionExternal.Click
        Try

            If lstAllFieldsFromOtherTable.SelectedIndex = -1 Then Return

            SimpleCheckInput()

            Dim i As Integer
            Dim isNew As Boolean
            Dim strNewSetUp As String
            Dim strSelected As String
            Dim strTemp As String
            Dim strOutPut As String
            strSelected = lstAllFieldsFromOtherTable.SelectedItem.ToString

            strTemp = txtConditionExternal.Text
            strTemp = strTemp.Replace("[" & strSelected & "]", "")
            strTemp = strTemp.Replace(strSelected, "")

            txtConditionExternal.Text = strTemp

            If Len(strTemp) = 0 Then
                Exit Sub
            End If

            strOutPut = ""
            If InStr(strTemp, " OR ", CompareMethod.Text) = 0 Then
                strOutPut = "[" & strSelected & "] " & txtConditionExternal.Text
            Else
                ' Therer are OR condtions
                strOutPut = "[" & strSelected & "] " & Mid(txtConditionExternal.Text, 1, InStr(strTemp, " OR ", CompareMethod.Text) + 3) & _
                            "[" & strSelected & "] " & Mid(txtConditionExternal.Text, InStr(strTemp, " OR ", CompareMethod.Text) + 4)
            End If
            strNewSetUp = strOutPut

            isNew = True
            Dim strTempT As String
            strTempT = ""
            For i = 0 To lstConditionExternal.Items.Count - 1
                strTempT = lstConditionExternal.Items.Item(i).ToString
                If strTempT.Replace(" ", "") = strNewSetUp.Replace(" ", "") Then
                    isNew = False
                    Exit For
                End If
            Next

            If isNew = True Then
                lstConditionExternal.Items.Add(strNewSetUp)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Clears both the join inputs and the calculation inputs in one step.
    ''' </summary>
    Private Sub lnkReset_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkReset.LinkClicked
        Try
            ClearJoinSetupInputs()
            ClearCalculationSetupInputs()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try

    End Sub

    ''' <summary>
    ''' With no join fields, the preview is a plain SELECT of every column in the input table.
    ''' Otherwise PreViewDataWithConditionAndUpdates(True) builds it. Either way, the preview tab is
    ''' selected only on success.
    ''' </summary>
    Private Sub lnkPreview_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkPreview.LinkClicked
        Try
            If lstJoinedFields.Items.Count = 0 Then
                SQL_Statement = "SELECT " & InputDataTableName & ".* FROM " & InputDataTableName
                InsertMessage(SQL_Statement, False)
                If FillOutDatagrid() Then
                    TabControl1_overall.SelectedTab = tabPreview
                End If
            Else

                If PreViewDataWithConditionAndUpdates(True) Then
                    TabControl1_overall.SelectedTab = tabPreview
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Opens a fresh connection to CurrentDatabasePath, runs SQL_Statement into dstShowResult's
    ''' "CurrentTable", binds that table's default view to the grid and closes the connection. It
    ''' returns False after showing the error and the SQL text.
    ''' </summary>
    Private Function FillOutDatagrid() As Boolean
        g_objDbConnString.ConnectionFilePath = CurrentDatabasePath
        Dim DBConnectionStr As String
        DBConnectionStr = g_objDbConnString.ConnectionString

        ' This replaces the form's cnnDb, so the Close calls in FormClosing act on the connection
        ' made by the latest query.
        cnnDb = New OleDb.OleDbConnection(DBConnectionStr)

        Try
            Me.Cursor = Cursors.WaitCursor

            cnnDb.Open()

            adpCurrentTable.SelectCommand = New OleDb.OleDbCommand(SQL_Statement, cnnDb)

            ' Clearing both the rows and the tables keeps columns from an earlier query with a
            ' different shape from carrying over into this result.
            dstShowResult.Clear()
            dstShowResult.Tables.Clear()

            Dim iCount As Integer

            adpCurrentTable.FillSchema(dstShowResult, SchemaType.Source)
            adpCurrentTable.Fill(dstShowResult, "CurrentTable")
            ' Turning off CaseSensitive makes string sorting and filtering through the bound view
            ' ignore case.
            dstShowResult.CaseSensitive = False
            Dim dvInterPoint As DataView


            dvInterPoint = dstShowResult.Tables("CurrentTable").DefaultView
            DataGridView1.DataSource = dvInterPoint
            iCount = dstShowResult.Tables("CurrentTable").Rows.Count

            InsertMessage(" Showing Records: " & CStr(iCount), False)
            StatusBar1.Refresh()

            cnnDb.Close()
            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description & vbCrLf & _
                            SQL_Statement, _
                            "Error: " & Err.Number.ToString, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Stop)
            ' The connection is closed here as well, so a failed query does not leave it open; the
            ' False result keeps the caller from switching tabs.
            cnnDb.Close()
            Return False
        Finally
            ' The wait cursor is reset on both the success path and the failure path.
            Me.Cursor = Cursors.Default
        End Try

    End Function

    ''' <summary>
    ''' Requires at least one update entry. After a successful non-preview run the button disables
    ''' itself, and FormClosing reads that disabled state to decide whether to offer running the
    ''' update.
    ''' </summary>
    Private Sub btnCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreate.Click
        Try
            If lstUpdateSets.Items.Count = 0 Then
                MessageBox.Show("You didn't set up any fileds to be updated yet.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Exit Sub
            End If

            If PreViewDataWithConditionAndUpdates(False) Then
                btnCreate.Enabled = False
                TabControl1_overall.SelectedTab = tabPreview
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Checks the join inputs in order and stops at the first failure with a message. Both the
    ''' external database file and a table name must exist, lstJoinedFields needs at least two
    ''' entries (one per table), and lstCalFields needs at least one.
    ''' </summary>
    Private Function JoinConfigurationCheck() As Boolean
        Try

            If Len(txtLinkDBPath.Text) = 0 OrElse System.IO.File.Exists(txtLinkDBPath.Text) = False Then
                MessageBox.Show("The external Access DB Path is invalid.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            If Len(lblJoinTableName.Text) = 0 Then
                MessageBox.Show("Plase enter a valid external Access DB Path and selected table's name.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            If lstJoinedFields.Items.Count < 2 Then
                MessageBox.Show("Plase select one valid join field from each table.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            If lstCalFields.Items.Count = 0 Then
                MessageBox.Show("Selected calculation fields can't be empty.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If


            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Requires at least one update entry and a numeric precision, then checks bracket balance in
    ''' every local condition and every update entry. It stops at the first failing item, since
    ''' BracketFieldNameChecking has already shown a message for it.
    ''' </summary>
    Private Function JoinCalculationSetupCheck() As Boolean
        Try

            Dim i As Integer

            ' Here we also add another bracketing four times check
            ' To see if every one on the both list are having " [ " and "] " in pairs
            If lstUpdateSets.Items.Count = 0 Then
                MessageBox.Show("Update fields are empty.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            If Len(txtPrecision.Text) = 0 Then
                MessageBox.Show("Plase enter a valid precision value.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            If Not IsNumeric(txtPrecision.Text) Then
                MessageBox.Show("Plase enter a valid numeric precision value.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            Dim strTempText As String
            strTempText = ""

            Dim strTemp As String

            Dim intPrecision As Integer
            ' CInt rounds numeric text to the nearest even integer on ties, so "2.5" gives 2 and
            ' "3.7" gives 4; a value too large for Integer throws into the Catch.
            intPrecision = CInt(txtPrecision.Text)

            strTemp = ""
            For i = 0 To lstConditionLocal.Items.Count - 1
                ' List items are Objects and are converted to String on assignment; empty strings
                ' skip the bracket check.
                strTemp = lstConditionLocal.Items.Item(i)


                If Len(strTemp) > 0 Then
                    If Not BracketFieldNameChecking(strTemp) Then
                        Return False
                    End If
                End If
            Next

            ' Now we start checking for the update fileds see if they are actully having the same # of bracketing
            ' If they have unequal number of pairs, it must be a mis-typing somewhere

            For i = 0 To lstUpdateSets.Items.Count - 1
                strTempText = lstUpdateSets.Items.Item(i)

                If Len(strTempText) > 0 Then
                    If Not BracketFieldNameChecking(strTempText) Then
                        Return False
                    End If
                End If

            Next

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Counts every "[" and every "]" in the text and fails with a message when the totals differ;
    ''' only the counts are compared. For example, "[A] * [B" has two opens and one close, so it
    ''' fails.
    ''' </summary>
    Private Function BracketFieldNameChecking(ByVal strGivenText As String) As Boolean
        Dim i As Integer
        Dim intVOpen As Integer
        Dim intVClose As Integer
        Dim strCharacter As String
        Try
            i = 0
            intVOpen = 0
            intVClose = 0
            strCharacter = ""

            ' When the text has no "[", the scan is skipped and the open count stays 0; the same
            ' holds for "]" below, so text without brackets passes as 0 = 0.
            If InStr(strGivenText, "[", CompareMethod.Text) > 0 Then
                intVOpen = 0
                For i = 1 To Len(strGivenText)
                    strCharacter = Mid(strGivenText, i, 1)
                    If strCharacter = "[" Then intVOpen = intVOpen + 1
                Next
            End If
            If InStr(strGivenText, "]", CompareMethod.Text) > 0 Then
                intVClose = 0
                For i = 1 To Len(strGivenText)
                    strCharacter = Mid(strGivenText, i, 1)
                    If strCharacter = "]" Then intVClose = intVClose + 1
                Next
            End If

            If intVOpen <> intVClose Then
                MessageBox.Show("The [ and ] number does not match in " & strGivenText, "User error", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return False
        End Try

    End Function

End Class
