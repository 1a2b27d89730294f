Imports System.data.oledb
Imports EPIPHINY.modGeneralDatabase
Imports System.Windows.Forms
Imports System.Drawing
Imports EPIPHINY.modSystem
Imports System.ComponentModel
Imports System.Xml
Imports ValiTest.clsValiTestActions
Imports EltaTix.clsEpiphinyDataset.clsVVLItem
Imports EltaTix.clsValidValueList
Imports EltaTix.clsRegularExpression
Imports System.Configuration.Install
Imports System.Xml.XPath
Imports System.Text
Imports ValiTest
Imports EltaTix.clsEpiphinyDataset
Namespace EPIPHINY
Partial Public Class frmGenericDataCheckerWithGroup
    Inherits System.Windows.Forms.Form

#Region " Class/Form level variables "







#End Region

#Region " Controls "
#End Region

#Region " Form Load Sub"
    Private Sub frmGenericDataChecker_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            Dim aErrLogFilePath As String
            Dim isMultipleValuesCouldBelongToMemoDB As ArrayList

            Dim arrFieldNames() As String
            Dim reconstructField As Boolean

            Dim strAllMemoFieldName As String

            Dim i As Integer

            Dim strFieldNameFromDBExists As String


            Try

                blnStartReact = False
                blnUserMadeChanges = False


                'Initiate important class and variables

                'Load all menu Item and add context menu to UI controls
                AssignContextMenuInTheOldWay()


                objValiTestActions.OutSideCallToInitializeAll("")


                'If current ConnectionTypeIndex = -1, means current utility is called from the old way
                '(each utility has other different input parameters like current working db path)
                'rather than saving current utility's information to dataset and from there calling in
                'the new way (this dataset has all current utility's information and utility will read 
                'these information from input dataset instead of reading it from other input parameters)
                If Me.SelectedDataset.ConnectionTypeIndex = -1 Then
                    'Create a dataset based on current database path.
                    Me.SelectedDataset.ConnectionTypeIndex = 0
                    Me.SelectedDataset.EpiAccessDatabase.ConnectionFilePath = Me.CurrentWorkingOnDatabasePath
                End If

                'Primary key filed from dataset is not assigned
                If Len(Me.FieldAsPrimaryKey) = 0 Then
                    InsertMessage("Primary Key Field is not assigned", True)
                End If

                strFieldNameFromDBExists = ""


                isMultipleValuesCouldBelongToMemoDB = New ArrayList


                If SelectedDataset.ConnectionTypeIndex = 3 Then
                    'uppercase table/field name
                    Me.InputDataTableName = Me.InputDataTableName.ToUpper
                    Me.FieldAsPrimaryKey = Me.FieldAsPrimaryKey.ToUpper
                End If

                'check whether input included field is in database
                FieldExistsInTableWithActionGeneral(Me.SelectedDataset.ConnectionTypeIndex, Me.SelectedDataset.ConnectionString, Me.InputDataTableName, "systemFlag", strFieldNameFromDBExists, isMultipleValuesCouldBelongToMemoDB)


                If SelectedDataset.ConnectionTypeIndex = 0 Then
                    'Show database path for quick checking
                    If Not System.IO.File.Exists(Me.CurrentWorkingOnDatabasePath) Then
                        InsertMessage("Current working on database is not available: " & Me.CurrentWorkingOnDatabasePath, True)
                        Exit Sub
                    Else
                        InsertMessage("Current working on database: " & Me.CurrentWorkingOnDatabasePath, False)
                    End If
                Else
                    InsertMessage("Current working on database: " & Me.SelectedDataset.EpiDatasetPath, False)
                End If

                'populate general info tab 
                If Not PopulateGeneralInfoTab() Then
                    Exit Sub
                End If

                If Not RefreshDataGridWithAllDataAndPopulateFieldList() Then
                    Exit Sub
                End If

                'get field names from database
                If Not GetAllFieldsNameFromDatabase() Then
                    Exit Sub
                End If


                reconstructField = False
                strAllMemoFieldName = ""
                For i = 0 To isMultipleValuesCouldBelongToMemoDB.Count - 1
                    If isMultipleValuesCouldBelongToMemoDB.Item(i).FieldDataType.ToString.ToUpper = "system.string".ToUpper Then

                        'define text size for a field. Meanwhile, mark each string field as Memo field.
                        SetTextSizeAndMarkFieldAsMemo(isMultipleValuesCouldBelongToMemoDB.Item(i).FieldName.ToString, isMultipleValuesCouldBelongToMemoDB.Item(i).FieldDataFormat.ToString, aFiledNamesListFromDB)
                        'if database table has memo field, it's to be decided 
                        'reconstruct input table structure to have verifiedField or not
                        If isMultipleValuesCouldBelongToMemoDB.Item(i).FieldDataFormat.ToString = "0" Then
                            reconstructField = True
                            If Len(strAllMemoFieldName) = 0 Then
                                strAllMemoFieldName = isMultipleValuesCouldBelongToMemoDB.Item(i).FieldName.ToString
                            Else
                                strAllMemoFieldName = strAllMemoFieldName & ", " & isMultipleValuesCouldBelongToMemoDB.Item(i).FieldName.ToString
                            End If
                        End If
                    End If
                Next

                If reconstructField Then
                    InsertMessage("Current working on database has memo field: " & strAllMemoFieldName, False)
                End If

                'Get field names (from existing table in database)
                ReDim arrFieldNames(aFiledNamesListFromDB.Count - 1)
                For i = 0 To aFiledNamesListFromDB.Count - 1
                    arrFieldNames(i) = aFiledNamesListFromDB.Item(i).FieldName.ToString
                Next

                'Let the application react from now
                blnStartReact = True

                'Some pre-actions before showing up the form
                'Actions when form is loading
                'add actions which are related with loading
                'don't add action that could be done by click the button, such as showing data to the datagrid. Because
                'user may want later to see how data from datagrid changed. So they will load the data manually

                MarkMatchedFieldValue2()

                ShowVVLs2FromDB()

                ShowVVLsFromGroup()


                PopulateDataCheckerTab()

                datTimeStampWhenDataFromDBChanged = Now()
                Me.tabDataChecker.Tag = CStr(datTimeStampWhenDataFromDBChanged)
                Me.tabQuery.Tag = CStr(datTimeStampWhenDataFromDBChanged)

                'Add progress bar to status bar
                StatusBar1.Controls.Add(ProgressBar1)
                stpMessage.Style = StatusBarPanelStyle.Text

                If SelectedDataset.ConnectionTypeIndex = 0 Then
                    aErrLogFilePath = Mid(CurrentWorkingOnDatabasePath, 1, Len(CurrentWorkingOnDatabasePath) - 4) & ".log"
                End If

            Catch ex As Exception
                MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
            End Try

        Finally
            GC.Collect()
        End Try

    End Sub

#End Region

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub
    Private Sub frmGenericDataChecker_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Dim DiaRes As DialogResult
        Dim strQuestion As String
        Dim anyChange As Boolean

        Try

            strQuestion = ""
            anyChange = False
            If Me.TabControl1.SelectedTab Is Me.tabQuery Then

                If Not FinalScanDatagrid(Me.DataGridView1, Me.dstShowResultNew.Tables("NewSelection"), anyChange) Then
                    Exit Sub
                End If

                If anyChange Then
                    strQuestion = "Do you want to save the changes while leaving the data checker window?"

                    DiaRes = MessageBox.Show(strQuestion, g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)

                    If DiaRes = Windows.Forms.DialogResult.No Then
                        Exit Sub
                    End If

                    If DiaRes = Windows.Forms.DialogResult.Cancel Then
                        e.Cancel = True
                    End If

                    If DiaRes = Windows.Forms.DialogResult.Yes Then
                        Try
                            Me.adpCurrentTableNew.Update(Me.dstShowResultNew.Tables("NewSelection"))
                        Catch exUpdate As Exception
                            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            e.Cancel = True
                        End Try
                        Exit Sub
                    End If

                End If
            Else
                strQuestion = "Close the data checker window?"

                DiaRes = MessageBox.Show(strQuestion, g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Information)

                If DiaRes = Windows.Forms.DialogResult.No Then
                    e.Cancel = True
                End If

            End If

        Catch ex As Exception
        End Try

    End Sub

#Region " Check existing fields with reserved field "
    Private Function FindReservedField(ByVal strGivenFieldName As String) As Boolean
        Dim i As Integer

        Try
            If aFiledNamesListFromDB.Count = 0 Then
                FindReservedField = False
                Exit Function

            Else
                For i = 0 To aFiledNamesListFromDB.Count - 1
                    If aFiledNamesListFromDB.Item(i).FieldName.ToString.ToUpper = strGivenFieldName.ToUpper Then
                        FindReservedField = True
                        Exit Function
                    End If
                Next
            End If

            FindReservedField = False


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            FindReservedField = False
        End Try

    End Function
#End Region

    Private Sub AssignContextMenuInTheOldWay()
        Try
            Me.lstGroupItems.ContextMenu = Me.ctxShowMoreInfo_Group
            Me.lstTableRecords.ContextMenu = Me.ctxShowMoreInfo_DB
            Me.lstAllValuesFromDB.ContextMenu = Me.ctxShowMoreActions_DBField
            Me.cboFilters.ContextMenu = Me.ctxShowMoreActions_Filters
            Me.cboFFFieldName1.ContextMenu = Me.ctxSelectFFField
            Me.cboFFFieldName2.ContextMenu = Me.ctxSelectFFField
            Me.cboFFFieldName3.ContextMenu = Me.ctxSelectFFField
            Me.cboFFFieldName4.ContextMenu = Me.ctxSelectFFField
            Me.lstFieldValueFromVVLLib.ContextMenu = Me.ctxShowMoreInfo_VVL

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub btnRenameFieldValue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRenameFieldValue.Click
        If Me.cboSelectedFieldFromDB.SelectedIndex = -1 Then
            MessageBox.Show("Please pick up a valid field.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim strSelectedFieldName As String = Me.cboSelectedFieldFromDB.SelectedItem.FieldValidValue.ToString
        'Change value after field selected

        Dim strValueFrom As String = Me.lblSelectedValueFrom.Text
        Dim strSQL As String
        Dim strValueTo As String = Me.txtSelectedValueTo.Text

        Dim strInputDataTableName As String
        Dim strWithAdditionSubCondition As String
        Dim strWithoutAdditionalCondition As String
        Dim reuseCurrentValue As Boolean
        Dim i As Integer
        Dim DiaRes As DialogResult

        Try
            strInputDataTableName = Me.InputDataTableName
            strWithoutAdditionalCondition = ""
            strWithAdditionSubCondition = ""

            If Not objValiTestActions.ValiTest_GetSQL_InConditionPhase(Me.cboSelectedFieldFromDB.SelectedItem, strValueFrom, strWithoutAdditionalCondition, Me.SelectedDataset.ConnectionTypeIndex) Then
                Exit Sub
            End If

            reuseCurrentValue = False
            If InStr(strValueTo, "[", CompareMethod.Text) > 0 Then
                'need data from additional fields in selected value
                If Not objValiTestActions.ValiTest_GetSQL_InValuePhase_WithAdditionField(Me.cboSelectedFieldFromDB.SelectedItem, strValueTo, strWithAdditionSubCondition) Then
                    Exit Sub
                End If
            Else
                'no need data from additional fields in selected value
                'need additional information
                reuseCurrentValue = True
                If Not objValiTestActions.ValiTest_GetSQL_InValuePhase_WithoutAdditionField(Me.cboSelectedFieldFromDB.SelectedItem, strValueTo, strWithAdditionSubCondition, Me.SelectedDataset.ConnectionTypeIndex) Then
                    Exit Sub
                End If
            End If

            'Go ahead to query
            DiaRes = MessageBox.Show("Change all values in field [" & strSelectedFieldName & "] from  " & vbNewLine & strValueFrom & "  to  " & vbNewLine & strValueTo & "  ?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If DiaRes = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            strSQL = "Update [" & strInputDataTableName & "] SET " & strWithAdditionSubCondition & " WHERE " & strWithoutAdditionalCondition
            g_objConnString.DateTimeFormatHandler(Me.SelectedDataset.ConnectionTypeIndex, strSQL)

            g_objConnString.TableAndFieldNameHandler(Me.SelectedDataset.ConnectionTypeIndex, strSQL)

            Cursor = Cursors.WaitCursor

            If RunQueryGeneral(strSQL, Me.SelectedDataset.ConnectionString) Then
                Me.tabDataChecker.Tag = "Need Refresh"

                Me.tabQuery.Tag = "Need Refresh"
                ForceRefreshWhenDatabaseChanged()

                blnUserMadeChanges = True
                InsertMessage(" - Field [" & strSelectedFieldName & "] value changed:  " & strValueFrom & "  to  " & strValueTo, False)


                If reuseCurrentValue Then
                    For i = 0 To Me.lstAllValuesFromDB.Items.Count - 1
                        If Me.lstAllValuesFromDB.Items(i).FieldValidValue = strValueTo Then
                            Me.lstAllValuesFromDB.SelectedIndex = i
                            Exit For
                        End If
                    Next
                End If
            End If

        Catch ex As Exception
            InsertMessage(Err.Description, True)
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub btnOpenVVLTemplateFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenVVLTemplateFile.Click
        Try

            With Me.OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open a Meta Valid Value List template or a Valid Value List template"
                .Filter = "VVL Template (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If

            If Not System.IO.File.Exists(OpenFileDialog1.FileName) Then
                MessageBox.Show("Invalid file path: " & vbNewLine & OpenFileDialog1.FileName, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            If Me.lblVVLTemplatePath.Text.ToUpper = OpenFileDialog1.FileName.ToUpper Then
                Exit Sub
            End If

            ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)

            OpenFileAndRefreshUI_VVL(OpenFileDialog1.FileName)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub AllListBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstFieldValueFromVVLLib.MouseDown, lstAllValuesFromDB.MouseDown
        'right click relates with select Item in listbox, and it doesn't trigger _click event
        'Solution: add _MouseDown event to the listbox to select items by right click
        Try
            sender.Focus()

            If e.Button = Windows.Forms.MouseButtons.Right Then
                ' Use SelectedIndex to select the item under the 
                ' cursor, then display the shortcut menu.
                sender.SelectedIndex = sender.IndexFromPoint(New System.Drawing.Point(e.X, e.Y))


                If sender.SelectedIndex = -1 AndAlso sender.Items.Count > 0 Then
                    sender.SelectedIndex = sender.Items.Count - 1
                End If

            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub lstAllValuesFromDB_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAllValuesFromDB.SelectedIndexChanged
        Try
            'listbox selection changed
            If Me.lstAllValuesFromDB.SelectedIndex <> -1 Then
                'Save previous selection to tag
                Me.lblSelectedValueFrom.Tag = Me.lblSelectedValueFrom.Text
                'Set new selection to selected value label
                Me.lblSelectedValueFrom.Text = Me.lstAllValuesFromDB.SelectedItem.FieldValidValue
                'Set new selection to new value textbox in conditional group
                Me.txtSelectedValueTo.Text = Me.lstAllValuesFromDB.SelectedItem.FieldValidValue

                Me.ErrorProvider1.SetError(Me.lblSelectedValueFrom, "")

                'mark data in field by error provider if any hidden character found
                Dim strErrMesg As String
                strErrMesg = ""
                'check hidden empty space ending at value
                If Microsoft.VisualBasic.Right(Me.lblSelectedValueFrom.Text, 1) = " " Then
                    strErrMesg = "There is a hidden empty space at the end of the string."
                End If

                'check hidden new line ending at value
                If InStr(Me.lblSelectedValueFrom.Text, vbLf, CompareMethod.Text) > 0 Then
                    If Len(strErrMesg) = 0 Then
                        strErrMesg = "There is a hidden character (ascii value = 10" & ", new line ) in the selected value: " & Me.lblSelectedValueFrom.Text
                    Else
                        strErrMesg = strErrMesg & vbNewLine & "There is a hidden character (ascii value = 10" & ", new line ) in the selected value: " & Me.lblSelectedValueFrom.Text
                    End If
                End If

                Me.ErrorProvider1.SetError(Me.lblSelectedValueFrom, strErrMesg)
                'End of hidden character found processing

                If Len(Me.lstAllValuesFromDB.SelectedItem.FieldDescription) <> 0 Then
                    Me.ToolTip1.SetToolTip(Me.lstAllValuesFromDB, "Field Description: " & Me.lstAllValuesFromDB.SelectedItem.FieldDescription)
                Else
                    Me.ToolTip1.SetToolTip(Me.lstAllValuesFromDB, "Unique value from table [" & Me.InputDataTableName & "]")
                End If

            Else
                Me.ToolTip1.SetToolTip(Me.lstAllValuesFromDB, "Unique value from table [" & Me.InputDataTableName & "]")
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub lblSelectedValueFrom_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSelectedValueFrom.DoubleClick
        Try
            'Saved current value to new value textbox in conditional group
            Me.txtSelectedValueTo.Tag = Me.lblSelectedValueFrom.Text
            'Old value in new value texbox in conditional group goes to selected value label 
            Me.lblSelectedValueFrom.Text = Me.lblSelectedValueFrom.Tag
            'saved previous value in selected value label to tag, in case double click again.
            Me.lblSelectedValueFrom.Tag = Me.txtSelectedValueTo.Tag

            Me.ErrorProvider1.SetError(Me.lblSelectedValueFrom, "")
            'check hidden empty space ending at value
            If Microsoft.VisualBasic.Right(Me.lblSelectedValueFrom.Text, 1) = " " Then
                Me.ErrorProvider1.SetError(Me.lblSelectedValueFrom, "There is a hidden empty space at the end of the string.")
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub lstFieldValueFromVVLLib_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstFieldValueFromVVLLib.SelectedIndexChanged
        Try
            'listbox selection changed
            If Me.lstFieldValueFromVVLLib.SelectedIndex <> -1 Then

                If Len(Me.lstFieldValueFromVVLLib.SelectedItem.FieldDescription) <> 0 Then
                    Me.ToolTip1.SetToolTip(Me.lstFieldValueFromVVLLib, "Field Description: " & Me.lstFieldValueFromVVLLib.SelectedItem.FieldDescription)
                Else
                    Me.ToolTip1.SetToolTip(Me.lstFieldValueFromVVLLib, "Valid Value List from template")
                End If

                'Set new selection to new value textbox in conditional group
                Me.txtSelectedValueTo.Text = Me.lstFieldValueFromVVLLib.SelectedItem.FieldValidValue
            Else
                Me.ToolTip1.SetToolTip(Me.lstFieldValueFromVVLLib, "Valid Value List from template")
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub cboSelectedFieldFromDB_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSelectedFieldFromDB.SelectedIndexChanged
        If Not blnStartReact Then Exit Sub
        'Populate data on the second tab
        RefreshDataCheckerTab(False)
    End Sub

    Private Sub cboFieldNameFromLib_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFieldNameFromLib.SelectedIndexChanged
        Try

            ' We wait until we know field has been binded with lookup field and field info is available for change VVL template
            If Not blnStartReact Then
                Exit Sub
            End If

            If Me.cboFieldNameFromLib.SelectedIndex = -1 Then
                Me.aFieldValueVVLFromLib.Clear()
                Me.lstFieldValueFromVVLLib.Items.Clear()
                Exit Sub
            End If

            Dim strTableNameFromLib As String
            Dim strFieldNameFromLib As String
            Dim strFieldValueFromLib As String

            strTableNameFromLib = Me.cboFieldNameFromLib.SelectedItem.TableName.ToString
            strFieldNameFromLib = Me.cboFieldNameFromLib.SelectedItem.FieldName.ToString
            strFieldValueFromLib = Me.cboFieldNameFromLib.SelectedItem.FieldValue.ToString

            If Len(strFieldValueFromLib) > 0 Then
                Me.ToolTip1.SetToolTip(Me.cboFieldNameFromLib, "Valid value list template for field [" & strFieldNameFromLib & "]: " & strFieldValueFromLib)
            Else
                Me.ToolTip1.SetToolTip(Me.cboFieldNameFromLib, "Valid value list template for field [" & strFieldNameFromLib & "] is empty")
            End If

            If Not PopulateVVLArrayListFromLib(strFieldValueFromLib, strTableNameFromLib, strFieldNameFromLib) Then
                Me.aFieldValueVVLFromLib.Clear()
            End If

            MarkMatchedFieldValue()

            ShowVVLsFromLib()

            'Refresh the pair data from two listbox
            ShowVVLsFromDB()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
End Namespace
