Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports EltaTix
Imports System.Math
Imports Microsoft.Office.Interop.Excel
Imports System.Data.OleDb
Imports System.Drawing


Partial Public Class frmReport
    Inherits System.Windows.Forms.Form
    '**********************
    '****Delcare Window****
    '**********************

#Region "Basic QDL and UL definition panel"


    '*****************************
    '*****End Delcare Window*****
    '*****************************

    Private Sub cmnuShowRecordsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuShowRecordsD.Click
        '************************************************************************************
        '*Name: cmnuShowRecordsD_Click
        '*Input:
        '*       sender -- object, which asking for this property.
        '*       e -- supplemental data appropriate to this type of event.
        '*Return: N/A
        '*Modifier: NA
        '*Function: This is a sub of Event called from frmReport It will open a
        '**Requirement: Add record when modified by user and updateChanges property is true.
        '**VT-Reboot
        '*Assumption: NA
        '*Limitation: Only Active workign table is used. Not self working databases table (frmTablePicker) will be used.
        '*Effect: Open proper table and refresh the TimeStamp
        '***********************************************************************************
        Dim frmFrmShowTable As frmShowTable = Nothing
        Dim strSampleDate As String
        Dim strSampleDateLast As String
        Dim strSampleDateLongLast As String
        Dim strAddtional As String
        Dim strAdditionReturn As String
        Dim strAdditionReturnValue As String
        Dim strSampleDateWorkingOnValue As String
        Dim strSampleDateLongLastValue As String
        Dim strSampleDateLongStartValue As String

        Dim intK As Integer
        Dim intMinSelectionIndex As Integer '**Avoid Date time error in case Validated fields and complex fields are used.
        Dim strSampleDateToChecked As String

        Dim datLocalSampleDate As Date
        Dim datLocalSampleDateAddOne As Date
        Dim datLocalSampleDateMinusOne As Date

        If Me.lstSampleDateFromDB.SelectedIndex = -1 Then Exit Sub
        ResetLogicField()
        Try

            strSampleDateWorkingOnValue = ""
            strSampleDateLongLastValue = ""
            strSampleDateLongStartValue = ""
            strAdditionReturnValue = ""
            strAdditionReturn = ""
            strSampleDateLast = ""
            strSampleDateLongLast = ""
            strAddtional = ""

            strSampleDate = Me.lstSampleDateFromDB.SelectedItem.ToString

            frmFrmShowTable = New frmShowTable
            frmFrmShowTable.CurrentDatabasePath = Me.CurrentWorkingOnDatabasePath  '*Get current values
            frmFrmShowTable.CurrentDatabaseConnectionString = SelectedDataset.ConnectionString
            frmFrmShowTable.ShowRecordsNumber = 0
            If Me.lstSampleDateFromDB.SelectedItems.Count = 1 Then
                If Len(strSampleDate) = 0 Then
                    frmFrmShowTable.SQL_Statement = "SELECT * FROM [" & Me.InputDataTableName & "] WHERE [" & strLogicField_SampleDate & "] Is Null"

                Else
                    datLocalSampleDate = CDate(strSampleDate)
                    strSampleDateToChecked = datLocalSampleDate.ToShortDateString
                    datLocalSampleDateAddOne = CDate(strSampleDate).AddDays(1D)
                    strAdditionReturn = datLocalSampleDateAddOne.ToShortDateString

                    '<--- Add additional oracle modification
                    If SelectedDataset.ConnectionTypeIndex = 3 Then '**ORACLE
                        If Me.optShowDateOnly.Checked = True Then  '**Only interested day but not time
                            g_objDbConnString.OracleDateTimeValueHandler(SelectedDataset.ConnectionTypeIndex, CDate(strSampleDateToChecked), strSampleDateWorkingOnValue)
                            g_objDbConnString.OracleDateTimeValueHandler(SelectedDataset.ConnectionTypeIndex, CDate(strAdditionReturn), strAdditionReturnValue)

                            frmFrmShowTable.SQL_Statement = "SELECT * FROM [" & Me.InputDataTableName & "] " & _
                                " WHERE [" & strLogicField_SampleDate & "] >= " & strSampleDateWorkingOnValue & " AND [" & strLogicField_SampleDate & "] < " & strAdditionReturnValue
                        Else '**Very detail time must be caculated
                            g_objDbConnString.OracleDateTimeValueHandler(SelectedDataset.ConnectionTypeIndex, CDate(strSampleDate), strSampleDateWorkingOnValue)

                            frmFrmShowTable.SQL_Statement = "SELECT * FROM [" & Me.InputDataTableName & "] " & _
                                " WHERE [" & strLogicField_SampleDate & "] = " & strSampleDateWorkingOnValue
                        End If


                    Else
                        If Me.optShowDateOnly.Checked = True Then  '**Only interested day but not time
                            frmFrmShowTable.SQL_Statement = "SELECT * FROM [" & Me.InputDataTableName & "] " & _
                                " WHERE [" & strLogicField_SampleDate & "] >= #" & strSampleDateToChecked & "# AND [" & strLogicField_SampleDate & "] < #" & strAdditionReturn & "#"
                        Else '**Very detail time must be caculated
                            frmFrmShowTable.SQL_Statement = "SELECT * FROM [" & Me.InputDataTableName & "] " & _
                                " WHERE [" & strLogicField_SampleDate & "] = #" & strSampleDate & "#"
                        End If
                    End If

                    '******************>
                End If
            Else  '**Actually this part is pointless now because it will be disabled.

                intMinSelectionIndex = Me.lstSampleDateFromDB.SelectedItems.Count

                strSampleDateLast = ""

                For intK = 0 To Me.lstSampleDateFromDB.SelectedItems.Count - 1
                    strSampleDateLast = Me.lstSampleDateFromDB.SelectedItems.Item(intK).ToString
                    If Len(strSampleDateLast) = 0 Then
                        strAddtional = " OR (" & strLogicField_SampleDate & " Is Null)"
                    Else
                        '**Find the min date index
                        intMinSelectionIndex = System.Math.Min(intMinSelectionIndex, intK)
                    End If
                Next


                strSampleDateToChecked = CStr(CDate(Me.lstSampleDateFromDB.SelectedItems.Item(intMinSelectionIndex).ToString))
                '<---Additional minus on one day is added to work with manual changed date.
                datLocalSampleDateMinusOne = CDate(Me.lstSampleDateFromDB.SelectedItems.Item(intMinSelectionIndex).ToString).AddDays(-1D)
                strSampleDateLongStartValue = datLocalSampleDateMinusOne.ToShortDateString
                strSampleDateLongLast = CDate(Me.lstSampleDateFromDB.SelectedItems.Item(Me.lstSampleDateFromDB.SelectedItems.Count - 1).ToString)
                datLocalSampleDateAddOne = CDate(Me.lstSampleDateFromDB.SelectedItems.Item(Me.lstSampleDateFromDB.SelectedItems.Count - 1).ToString).AddDays(1D)
                strSampleDateLongLastValue = datLocalSampleDateAddOne.ToShortDateString

                '*Consider the problem of ORACLE Databases.
                '<--- Add additional oracle modification
                If SelectedDataset.ConnectionTypeIndex = 3 Then
                    If Me.optShowDateOnly.Checked = True Then  '**Only interested day but not time
                        g_objDbConnString.OracleDateTimeValueHandler(SelectedDataset.ConnectionTypeIndex, CDate(strSampleDateLongStartValue), strSampleDateLongStartValue)
                        g_objDbConnString.OracleDateTimeValueHandler(SelectedDataset.ConnectionTypeIndex, CDate(strSampleDateLongLastValue), strSampleDateLongLastValue)

                        frmFrmShowTable.SQL_Statement = "SELECT * FROM [" & Me.InputDataTableName & "] " & _
                            " WHERE ([" & strLogicField_SampleDate & "] > " & strSampleDateLongStartValue & " AND [" & strLogicField_SampleDate & "] < " & strSampleDateLongLastValue & ")"

                    Else '**Very detailed time must be caculated
                        g_objDbConnString.OracleDateTimeValueHandler(SelectedDataset.ConnectionTypeIndex, CDate(strSampleDateToChecked), strSampleDateWorkingOnValue)
                        g_objDbConnString.OracleDateTimeValueHandler(SelectedDataset.ConnectionTypeIndex, CDate(strSampleDateLongLast), strSampleDateLongLastValue)

                        frmFrmShowTable.SQL_Statement = "SELECT * FROM [" & Me.InputDataTableName & "] " & _
                            " WHERE ([" & strLogicField_SampleDate & "] >= " & strSampleDateWorkingOnValue & " AND [" & strLogicField_SampleDate & "] <= " & strSampleDateLongLastValue & ")"
                    End If

                Else
                    If Me.optShowDateOnly.Checked = True Then  '**Only interested day but not time
                        frmFrmShowTable.SQL_Statement = "SELECT * FROM [" & Me.InputDataTableName & "] " & _
                            " WHERE ([" & strLogicField_SampleDate & "] > #" & strSampleDateLongStartValue & "# AND [" & strLogicField_SampleDate & "] < #" & strSampleDateLongLastValue & "#)"
                    Else '**Very detailed time must be caculated
                        frmFrmShowTable.SQL_Statement = "SELECT * FROM [" & Me.InputDataTableName & "] " & _
                            " WHERE ([" & strLogicField_SampleDate & "] >= #" & strSampleDateToChecked & "# AND [" & strLogicField_SampleDate & "] <= #" & strSampleDateLongLast & "#)"
                    End If
                End If

            End If

            frmFrmShowTable.SQL_Statement = frmFrmShowTable.SQL_Statement & strAddtional

            g_objDbConnString.DateTimeFormatHandler(SelectedDataset.ConnectionTypeIndex, frmFrmShowTable.SQL_Statement)
            g_objDbConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, frmFrmShowTable.SQL_Statement)

            frmFrmShowTable.DataIsReadOnly = Me.chkReadonly.Checked
            frmFrmShowTable.ShowDialog()

            If frmFrmShowTable.UpdatedChanges = True Then
                Me.datTimeStampWhenDataFromDBChanged = Now   '**Refresh the time stamp
                ForceRefreshWhenDatabaseChanged()
                Me.rtfLog.Text = Me.rtfLog.Text & vbCrLf & " - Table was opened and changed manually."
                InsertMessage(" - Table was opened and changed manually.", False)
            End If

        Catch ex As Exception
            InsertMessage(Err.Description, True)
        Finally
            If frmFrmShowTable IsNot Nothing Then frmFrmShowTable.Dispose()
        End Try
    End Sub

    Private Sub cmnuShowRecordsQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuShowRecordsQ.Click
        '************************************************************************************
        '*Name: cmnuShowRecordsQ_Click
        '*Input:
        '*       sender -- object, which asking for this property.
        '*       e -- supplemental data appropriate to this type of event.
        '*Return: N/A
        '*Modifier: NA
        '*Function: This is a sub of Event called from frmReport It will open a
        '**Requirement: Update changes will be called once changed records are detected in order to
        '*              refresh frmReport
        '**VT-Reboot
        '*Assumption: Only in qualifier tab
        '*Limitation: Only Active workign table is used. Not self working databases table (frmTablePicker) will be used.
        '*Effect: Open proper table in a new form for user to modify
        '***********************************************************************************

        Dim strSelectedQ As String
        Dim strSQL As String
        Dim frmFrmShowTable As frmShowTable
        Dim strWHEREClause As String
        Dim frmFrmAskAboutNull As frmAskAboutNull
        Try
            If Me.lstQualifierFromDB.SelectedIndex = -1 Then Exit Sub
            strSelectedQ = Me.lstQualifierFromDB.SelectedItem.FieldValidValue

            strSQL = "SELECT * FROM [" & Me.InputDataTableName & "]"
            strWHEREClause = ""

            '*--- Callout frmAskAboutNull
            '**Basic Operation Name: Asking how to handle blank qualifier if such scenario is detected
            '**VT-Reboot
            If Len(strSelectedQ) = 0 Then

                frmFrmAskAboutNull = New frmAskAboutNull
                frmFrmAskAboutNull.ShowDialog()
                If frmFrmAskAboutNull.UserChoiceIndex = 0 Then

                    strWHEREClause = " WHERE [" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Qualifier) & "] = '' "

                End If

                If frmFrmAskAboutNull.UserChoiceIndex = 1 Then

                    strWHEREClause = " WHERE [" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Qualifier) & "] " & "Is Null"

                End If

                If frmFrmAskAboutNull.UserChoiceIndex = 2 Then

                    strWHEREClause = " WHERE [" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Qualifier) & "] " & "Is Null" & " or " _
                        & "[" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Qualifier) & "] = '' "
                End If


            Else
                g_objDbConnString.SingleQuoteHandlderWithEqualSymbol(SelectedDataset.ConnectionTypeIndex, strSelectedQ)

                strWHEREClause = " WHERE [" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Qualifier) & "] " & strSelectedQ
            End If

            strSQL = strSQL & strWHEREClause

            g_objDbConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSQL)

            frmFrmShowTable = New frmShowTable

            frmFrmShowTable.ShowRecordsNumber = 0

            frmFrmShowTable.CurrentDatabasePath = Me.CurrentWorkingOnDatabasePath
            frmFrmShowTable.CurrentDatabaseConnectionString = SelectedDataset.ConnectionString

            frmFrmShowTable.DataIsReadOnly = Me.chkReadonly.Checked

            frmFrmShowTable.SQL_Statement = strSQL
            frmFrmShowTable.ShowDialog()
            If frmFrmShowTable.UpdatedChanges = True Then
                Me.datTimeStampWhenDataFromDBChanged = Now   '**Refresh the time stamp
                ForceRefreshWhenDatabaseChanged()
                Me.rtfLog.Text = Me.rtfLog.Text & vbCrLf & " - Table was opened and changed manually."
                InsertMessage(" - Table was opened and changed manually.", False)
            End If
            frmFrmShowTable.Dispose()

        Catch ex As Exception
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    Private Sub cmnuShowRecordsU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuShowRecordsU.Click
        '************************************************************************************
        '*Name: cmnuShowRecordsU_Click
        '*Input:
        '*       sender -- object, which asking for this property.
        '*       e -- supplemental data appropriate to this type of event.
        '*Return: N/A
        '*Modifier: NA
        '*Function: This is a sub of Event called from frmReport It will open a
        '**Requirement: Having records number lines detected, will update changes
        '*             for the user. Data will be refreshed. It calls Refresh functions.
        '**VT-Reboot
        '*Assumption: Only activate after Medium field is chosen.
        '*Limitation: Only Active workign table is used. Not self working databases table (frmTablePicker) will be used.
        '*Effect: Open proper table in a new form for modification
        '***********************************************************************************
        Dim strSelectedUnit As String
        Dim strSampleMediumFilter As String
        Dim strMediumClause As String
        Dim frmFrmShowTable As frmShowTable
        Dim strWHEREClause As String
        Dim strSQL As String

        Dim frmFrmAskAboutNull As frmAskAboutNull
        Try
            If Me.lstUnitsFromDB.SelectedIndex = -1 Then Exit Sub
            strSelectedUnit = Me.lstUnitsFromDB.SelectedItem.FieldValidValue

            strSampleMediumFilter = Me.lstUnitsFromDB.SelectedItem.FieldDescription

            strMediumClause = ""

            If Len(strSampleMediumFilter) = 0 Then
                strMediumClause = "([" & Me.strLogicField_Medium & "] = '' OR [" & Me.strLogicField_Medium & "] Is Null" & " )"

            Else
                g_objDbConnString.SingleQuoteHandlderWithEqualSymbol(SelectedDataset.ConnectionTypeIndex, strSampleMediumFilter)
                strMediumClause = "([" & Me.strLogicField_Medium & "] " & strSampleMediumFilter & " )"
            End If

            strSQL = "SELECT * FROM [" & Me.InputDataTableName & "]"

            strWHEREClause = ""


            '*--- Callout frmAskAboutNull
            '**Basic Operation Name: Asking how to handle blank unit if such scenario is detected
            '**VT-Reboot
            '*--- Parameters:
            '*Input value name       Input value description
            '*strSelectedUnit        The unit assigned
            '*strSampleMediumFilter  The selected sample medium
            If Len(strSelectedUnit) = 0 Then

                frmFrmAskAboutNull = New frmAskAboutNull
                frmFrmAskAboutNull.ShowDialog()
                If frmFrmAskAboutNull.UserChoiceIndex = 0 Then

                    strWHEREClause = " WHERE [" & Me.strLogicField_Unit & "] = '' AND " & strMediumClause

                End If

                If frmFrmAskAboutNull.UserChoiceIndex = 1 Then

                    strWHEREClause = " WHERE [" & Me.strLogicField_Unit & "] " & "Is Null AND " & strMediumClause

                End If

                If frmFrmAskAboutNull.UserChoiceIndex = 2 Then

                    strWHEREClause = " WHERE ([" & Me.strLogicField_Unit & "] = ''" & " OR " & "[" & Me.strLogicField_Unit & "] Is Null" & " )" & " AND " _
                         & strMediumClause

                End If
            Else

                g_objDbConnString.SingleQuoteHandlderWithEqualSymbol(SelectedDataset.ConnectionTypeIndex, strSelectedUnit)
                strWHEREClause = " WHERE ([" & Me.strLogicField_Unit & "] " & strSelectedUnit & ") AND " & strMediumClause

            End If

            strSQL = strSQL & strWHEREClause

            g_objDbConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSQL)


            frmFrmShowTable = New frmShowTable
            frmFrmShowTable.CurrentDatabasePath = Me.CurrentWorkingOnDatabasePath
            frmFrmShowTable.CurrentDatabaseConnectionString = SelectedDataset.ConnectionString
            frmFrmShowTable.ShowRecordsNumber = 0

            frmFrmShowTable.DataIsReadOnly = Me.chkReadonly.Checked

            frmFrmShowTable.SQL_Statement = strSQL
            frmFrmShowTable.ShowDialog()

            If frmFrmShowTable.UpdatedChanges = True Then
                Me.datTimeStampWhenDataFromDBChanged = Now   '**Refresh the time stamp
                ForceRefreshWhenDatabaseChanged()
                Me.rtfLog.Text = Me.rtfLog.Text & vbCrLf & " - Table was opened and changed manually."
                InsertMessage(" - Table was opened and changed manually.", False)
            End If
            frmFrmShowTable.Dispose()


        Catch ex As Exception
            InsertMessage(Err.Description, True)

        End Try

    End Sub

    Private Sub cmunShowRecordsVVL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmunShowRecordsVVL.Click
        '************************************************************************************
        '*Name: cmunShowRecordsVVL_Click
        '*Input:
        '*       sender -- object, which asking for this property.
        '*       e -- supplemental data appropriate to this type of event.
        '*Return: N/A
        '*Modifier: NA
        '*Function: This is a sub of Event called from frmReport It will open a
        '**Requirement: No requirement defined. But if user data changed is detected,
        '*              this function will refresh data and called functions of
        '*              ForceRefreshWhenDatabaseChanged().
        '**VT-Reboot
        '*Assumption: Only avaiable in Data Checker tab
        '*Limitation: Only Active workign table is used. Not self working databases table (frmTablePicker) will be used.
        '*              Need to add the String length larger than 255 cases.
        '*Effect: Open proper table
        '***********************************************************************************


        Dim frmFrmShowTable As frmShowTable
        Dim strSQL As String
        Dim strFiledSelected As String
        Dim strFieldValueSelected As String
        Dim strWhereConditionAdd As String

        '<--- Jan.29, 2010 Add validation to avoid no condition run.
        If Me.cboSelectedFieldFromDB.SelectedIndex = -1 OrElse Me.lstAllValuesFromDB.SelectedIndex = -1 Then
            InsertMessage("please select a valid Field", True)
            Exit Sub
        End If
        Try
            '*****Reset Data Objects*****
            strSQL = "[" & Me.InputDataTableName & "]"
            strFiledSelected = Me.cboSelectedFieldFromDB.SelectedItem.FieldValidValue
            strFieldValueSelected = Me.lstAllValuesFromDB.SelectedItem.FieldValidValue
            frmFrmShowTable = New frmShowTable
            frmFrmShowTable.CurrentDatabasePath = Me.CurrentWorkingOnDatabasePath
            frmFrmShowTable.CurrentDatabaseConnectionString = SelectedDataset.ConnectionString
            frmFrmShowTable.ShowRecordsNumber = 0

            '*********Jan.29, 2010,if user selected within a subset. Only AND ([strFiledSelected] = strFieldValueSelected) is added.

            strWhereConditionAdd = ""
            If GetSQL_InConditionPhase(Me.cboSelectedFieldFromDB.SelectedItem, strFieldValueSelected, strWhereConditionAdd, Me.SelectedDataset.ConnectionTypeIndex) = False Then
                Exit Sub
            Else
                frmFrmShowTable.SQL_Statement = "SELECT * FROM " & strSQL & " WHERE " & strWhereConditionAdd
                g_objDbConnString.DateTimeFormatHandler(SelectedDataset.ConnectionTypeIndex, frmFrmShowTable.SQL_Statement)
                g_objDbConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, frmFrmShowTable.SQL_Statement)
            End If

            '*****End Reset data objects*****
            '*****Output message
            frmFrmShowTable.DataIsReadOnly = Me.chkReadonly.Checked
            frmFrmShowTable.ShowDialog()
            If frmFrmShowTable.UpdatedChanges = True Then
                Me.datTimeStampWhenDataFromDBChanged = Now   '**Refresh the time stamp
                ForceRefreshWhenDatabaseChanged()
                Me.rtfLog.Text = Me.rtfLog.Text & vbCrLf & " - Table was opened and changed manually (opened with field - value : " & _
                    strFiledSelected & " - " & strFieldValueSelected & ")."
                InsertMessage(" - Table was opened and changed manually (opened with field - value : " & _
                    strFiledSelected & " - " & strFieldValueSelected & ").", False)
            End If
            frmFrmShowTable.Dispose()

        Catch ex As Exception
            InsertMessage(Err.Description, True)
        End Try


    End Sub

#End Region

    Private Sub cmnuAssignND_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSetND.Click
        '************************************************************************************
        '*Name: cmnuAssignND_Click
        '*Input:
        '*       sender -- object, which asking for this property.
        '*       e -- supplemental data appropriate to this type of event.
        '*Return: N/A
        '*Modifier: NA
        '*Function: This is a sub of Event called from frmReport It will open the proper pages
        '*          for "Not Detected” qualifier assigned
        '**Requirement: Activate checking function and focus on proper fields
        '**VT-Reboot
        '*Assumption: NA
        '*Limitation: NA
        '*Effect: Change pages to ND options for qualifier assigned. Prepare information for future operation.
        '**Update History:
        '** 20220707, fix defect in QC Log Assign ND Threshold

        '***********************************************************************************
        Try


            '*~~~Visual change only. No property checking
            If Me.lstQualifierFromDB.SelectedIndex = -1 Then Exit Sub
            Me.txtQualifierAssigned.Enabled = True
            Me.cboSelectDetectionLimit.Enabled = True
            Me.TabControl_Q.SelectedTab = Me.tabBasic


        Catch exp As Exception

        End Try
    End Sub
    Private Sub cmnuConvertUnit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuConvertUnit.Click
        '************************************************************************************
        '*Name: cmnuConvertUnit_Click
        '*Input:
        '*       sender -- object, which asking for this property.
        '*       e -- supplemental data appropriate to this type of event.
        '*Return: N/A
        '*Modifier: NA
        '*Function: This is a sub of Event called from frmReport
        '** Requirement: 1.AdvancedConvertUnit, Allowing you to start unit convert needs condition:
        '*Unit Assigned and unit from is not blank.
        '**VT-Reboot
        '*Assumption: This sub is working within TabUnits. Non-Unit related tab will not show the menu.
        '*Limitation: NA
        '*Effct: Changes data content and may refresh all data if Update Changes detected.
        '***********************************************************************************

        Me.AdvancedConvertUnit()

    End Sub
    Private Sub AdvancedConvertUnit()
        '************************************************************************************
        '*Name: AdvancedConvertUnit
        '*Input:
        '*       N/A
        '*Return: N/A
        '*Modifier: N/A
        '*Function: This is a private sub of Event called from ConvertUnit Tab. Individual lines were allowed to
        '*           remove from further conversion.
        '*Requirement: 1. Allow user to select wanted fields to skip the convertion
        '*             2. UpdateChanges feature is required
        '*Statue: Passed.
        '*Assumption: Originally it could only be activated with validation of UnitFrom and UnitTo should be not blank.
        '*Limitation:  N/A
        '*Effected VT1.4 on October 15, 2009
        '***********************************************************************************

        '*Declare variable
        Dim frmFrmSimpleFieldSelection As frmSimpleFieldSelection
        Dim frmfrmShowTableUnit As frmShowTableUnit
        Dim intI As Integer
        Dim arrayNumericFieldsList As System.Collections.ArrayList  '**Local Field List
        Dim objSelectedFields As System.Collections.ArrayList

        Dim astrImportantFieldsToCheck(5) As String
        Dim strFieldNeedToCheck() As String
        Dim strLackedFielddDefined As String '*Local variable

        Try
            If Me.lstUnitsFromDB.SelectedIndex = -1 And Len(Me.lblSelectedUnitFrom.Text) = 0 Then
                MessageBox.Show("Please select a valid unit to start.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation) '
                Exit Sub
            End If

            If Len(Me.txtDefaultGraphicResultValue.Text) = 0 Then
                MessageBox.Show("Please set a non-empty default GrapicResult value.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If IsNumeric(Me.txtDefaultGraphicResultValue.Text) = False Then
                MessageBox.Show("Please set a valid numeric default GrapicResult value, such as 0.0001 or 0.001.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            '*--- Get the Reserved fields
            '**Basic Operation Name:  Get the Reserved fields from internal API
            '**Modified by: NA
            '**VT-Reboot
            '*--- Definition of local variable:
            '*Variable name      Variable description
            '*astrImportantFieldsToCheck            It is a String Array used to store Reserved Fields
            '*strFieldNeedToCheck                               Use to check the differenes between those cases.Note It is different with boolean checking. Each of them was defined as specific error message.
            astrImportantFieldsToCheck(0) = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.SampleDate)
            astrImportantFieldsToCheck(1) = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Location)
            astrImportantFieldsToCheck(2) = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Parameter)
            astrImportantFieldsToCheck(3) = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.TextResult)
            astrImportantFieldsToCheck(4) = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Medium)
            astrImportantFieldsToCheck(5) = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Unit)

            strFieldNeedToCheck = astrImportantFieldsToCheck
            strLackedFielddDefined = ""
            '*--- Call inner function of InReservedFieldList
            '*This function responds for check if all required fields is defined, and it return all lacked fields. If strLackedFielddDefined is not
            '*empty, excuete the message
            If InReservedFieldList(strFieldNeedToCheck, aFiledNamesListFromDB, strLackedFielddDefined) = False Then
                If Len(strLackedFielddDefined) <> 0 Then

                    MessageBox.Show("Please set up all logic layer matching field first." & vbCrLf & strLackedFielddDefined, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                Exit Sub
            End If
            arrayNumericFieldsList = New System.Collections.ArrayList
            arrayNumericFieldsList.Clear()
            '***********************************************
            For intI = 0 To Me.aFiledNamesListFromDB.Count - 1
                If Me.aFiledNamesListFromDB(intI).FieldValidValue.ToLower = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.ID).ToLower Then GoTo skip1

                If (modAction.IsNumericField(aFiledNamesListFromDB(intI))) Then

                    arrayNumericFieldsList.Add(Me.aFiledNamesListFromDB.Item(intI))

                End If
skip1:
            Next
            '***********************************************
            frmFrmSimpleFieldSelection = New frmSimpleFieldSelection

            frmFrmSimpleFieldSelection.FieldsArrayList = arrayNumericFieldsList

            frmFrmSimpleFieldSelection.ShowDialog()

            If frmFrmSimpleFieldSelection.UserCanceled = True Then Exit Sub

            '*********************
            objSelectedFields = frmFrmSimpleFieldSelection.FieldsArrayList
            frmfrmShowTableUnit = New frmShowTableUnit
            frmfrmShowTableUnit.SelectedDataset = SelectedDataset
            frmfrmShowTableUnit.CurrentDatabasePath = Me.CurrentWorkingOnDatabasePath
            frmfrmShowTableUnit.InputDataTableName = Me.InputDataTableName
            frmfrmShowTableUnit.aFiledNamesListFromDB = Me.aFiledNamesListFromDB
            frmfrmShowTableUnit.aSelectedNumericFileds = objSelectedFields
            frmfrmShowTableUnit.SelectUnitFieldName = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Unit)
            frmfrmShowTableUnit.UnitFrom = Me.lblSelectedUnitFrom.Text
            frmfrmShowTableUnit.UnitTo = Me.txtSelectedUnitTo.Text
            frmfrmShowTableUnit.DefaultGraphicResultValue = Me.txtDefaultGraphicResultValue.Text

            frmfrmShowTableUnit.ShowDialog()
            If frmfrmShowTableUnit.UpdatedChanges = True Then
                Me.tabDataChecker.Tag = "Need Refresh"
                Me.ForceRefreshWhenDatabaseChanged()
                Me.rtfLog.Text = Me.rtfLog.Text & vbCrLf & " - Unit Conversion: " & Me.lblSelectedUnitFrom.Text & " to " & Me.txtSelectedUnitTo.Text
                InsertMessage(" - Unit Conversion: " & Me.lblSelectedUnitFrom.Text & " to " & Me.txtSelectedUnitTo.Text, False)
            End If

        Catch exp As Exception
            MessageBox.Show("Could not convert the unit." & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub cmnuClearQList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuClearQList.Click
        '************************************************************************************
        '*Name: cmnuClearQList_Click
        '*Input:
        '*       sender -- object, which asking for this property.
        '*       e -- supplemental data appropriate to this type of event.
        '*Return: N/A
        '*Modifier: NA
        '*Function: This is a sub of Event called from frmReport
        '**Requirement: NA
        '**VT-Reboot
        '*Assumption: NA
        '*Limitation: NA
        '*Statue: Passed
        '*Effect: The list defined at "lstPresetQDL" will be clear. The user made changes at Qualfier List will no longer
        '*effective after this change unless re-assigned values again.
        '***********************************************************************************

        Try


            Me.lstPresetQDL.Items.Clear()


        Catch exp As Exception

        End Try
    End Sub

    Private Sub cmnuRemoveQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuRemoveQ.Click
        '************************************************************************************
        '*Name: cmnuRemoveQ_Click
        '*Input:
        '*       sender -- object, which asking for this property.
        '*       e -- supplemental data appropriate to this type of event.
        '*Return: N/A
        '*Modifier: NA
        '*Function: This is a sub of Event called from frmReport
        '**Requirement: NA
        '**VT-Reboot
        '*Assumption: Only t
        '*Limitation: NA
        '*Statue: Passed
        '*Effect: The list defined at "lstPresetQDL" will be removed current item, which causes the data no longer effective in the list of VT.
        '***********************************************************************************

        Try

            If Me.lstPresetQDL.SelectedIndex = -1 Then Exit Sub
            Me.lstPresetQDL.Items.RemoveAt(Me.lstPresetQDL.SelectedIndex)


        Catch exp As Exception

        End Try
    End Sub

    Private Sub cmnuAddNewQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuAddNewQ.Click
        '************************************************************************************
        '*Name: cmnuAddNewQ_Click
        '*Input:
        '*       sender -- object, which asking for this property.
        '*       e -- supplemental data appropriate to this type of event.
        '*Return: N/A
        '*Modifier: NA
        '*Function: This is a sub of Event called from frmReport, which is used to add new Qualfier assignment procedure.
        '*
        '**Requirement: 1.Qualfier assignment panel should be bring
        '**VT-Reboot
        '*Assumption: NA
        '*Limitation: NA
        '*Statue: Passed.
        '*Effect: Bring proper panel for user to add new assignment
        '***********************************************************************************

        Try
            Me.txtQualifierAssigned.Enabled = True
            Me.cboSelectDetectionLimit.Enabled = True
            Me.TabControl_Q.SelectedTab = Me.tabBasic


        Catch exp As Exception

        End Try


    End Sub

    Private Sub cmnuReAssignQList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuReAssignQList.Click
        '************************************************************************************
        '*Name: cmnuReAssignQList_Click
        '*Input:
        '*       sender -- object, which asking for this property.
        '*       e -- supplemental data appropriate to this type of event.
        '*Return: N/A
        '*Modifier: NA
        '*Function: This is a sub of Event called from frmReport, which is used to re-assign an existing Qualfier assignment.
        '*
        '**Requirement: 1.Qualfier assignment panel should be bring
        '**VT-Reboot
        '*Assumption: NA
        '*Limitation: NA
        '*Statue: Passed.
        '*Effect: Bring proper panel for user to change the selected assignment
        '***********************************************************************************
        Try

            If Me.lstPresetQDL.SelectedIndex = -1 Then Exit Sub
            Me.txtQualifierAssigned.Enabled = False
            Me.cboSelectDetectionLimit.Enabled = True
            Me.TabControl_Q.SelectedTab = Me.tabBasic



        Catch exp As Exception

        End Try
    End Sub

End Class
