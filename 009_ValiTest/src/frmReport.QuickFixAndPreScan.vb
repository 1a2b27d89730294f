' Validates the report form's QA/QC settings, then either arms the QC controls (Pre Scan) or hands
' the settings to a modal table dialog that lets the user correct the input data. The two dialog
' handlers follow the same steps. They map the detection-limit combo index to a translated
' reserved column name and copy the preset qualifier/detection-limit list box into an ArrayList.
' They then set up a frmShowTableQC or frmShowTableQC_3 with SELECT/WHERE text over
' InputDataTableName and show it. If the dialog reports UpdatedChanges, they set
' g_blnUserQAQC_RequiresRefresh. Option Compare Text makes string comparisons case-insensitive, so
' the caption test in btnPreScan_Click matches "Pre Scan" in any letter case.
Option Compare Text
Option Explicit On 

Imports System.Data.DataSet
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports gigasoft.ProEssentials.Enums
Imports EltaTix.clsDAO_Base
Imports EltaTix.clsEPI_DAO
Imports EltaTix.clsEPI_MB_AlertDAO
Imports EltaTix.clsEPI_SampleAlertDAO
Imports EltaTix.clsEPI_MW_AlertDAO
Imports EltaTix.clsQAQC_InQA_DAO
Imports EltaTix.clsWQ_DAO
Imports EltaTix.modEpiClassFunctions.basFunctions
Imports EltaTix.modEpiClassFunctions.basSQLFunctions
Imports modEpiClassFunctions.basDataTableQuery
Imports Microsoft.Office.Interop.Excel.XlBorderWeight
Imports Microsoft.Office.Interop.Excel.XlColorIndex
Imports Microsoft.Office.Interop.Excel.XlLineStyle
Imports Microsoft.Office.Interop.Excel.XlVAlign
Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

#Region "Class Encapsulation"

    ''' <summary>
    ''' Opens frmShowTableQC_3 in quick-fix mode at level 2, limited to rows whose TextResult column
    ''' is not null, after checking the detection-limit choice and the default graphic result value.
    ''' </summary>
    Private Sub btnQuickFixLevel2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuickFixLevel2.Click

        Try
            '-------------------------------------------------------------------------------------------------------------------
            Dim aList As ArrayList
            Dim strDetectionLimit As String
            Dim X As Integer
            Dim answer As DialogResult
            Dim ofrmShowTable As frmShowTableQC_3
            Dim obj As EltaTix.clsValidValueList

            ' The combo index picks the translated column used as the default detection limit: 0
            ' gives DetectionLimit, 1 gives RDL, 2 gives PQL. No selection (-1) or any other index
            ' stops with a warning, so the combo's item order must match these cases.
            Select Case cboDefaultDL.SelectedIndex
                Case 0
                    strDetectionLimit = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.DetectionLimit)
                Case 1
                    strDetectionLimit = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.RDL)
                Case 2
                    strDetectionLimit = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.PQL)
                Case Else
                    MessageBox.Show("Default Detection Limit is invalid", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
            End Select

            ' Empty text and non-numeric text get separate messages. For example, "" fails the
            ' first test, "abc" fails the second, and "0.001" passes and is kept as text, not
            ' converted.
            If Len(txtDefaultGraphicResultValue.Text) = 0 Then
                MessageBox.Show("Please set a non-empty default GrapicResult value.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                If IsNumeric(txtDefaultGraphicResultValue.Text) = False Then
                    MessageBox.Show("Please set a valid numeric default GrapicResult value, such as 0.0001 or 0.001.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If
            ' This form-level field is also written by btnPreScan_Click, so whichever handler ran
            ' last decides its value.
            strDefaultGraphicResultValue = txtDefaultGraphicResultValue.Text

            ' Each list box item is passed to CopyFrom on a fresh clsValidValueList, and that new
            ' object, not the list box item, is added to aList.
            aList = New ArrayList
            For X = 0 To lstPresetQDL.Items.Count - 1
                obj = New EltaTix.clsValidValueList
                obj.CopyFrom(lstPresetQDL.Items(X))
                aList.Add(obj)
            Next

            ' With no pairs, the user chooses. No switches to tabBasic and stops. Yes carries on
            ' with OnlyOneQualifierSet set to True.
            If aList.Count = 0 Then
                answer = MessageBox.Show("The Qualifier-DetectionLimit pair list is empty yet, do you want to continue?", EPI_ProductName_VT, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If answer = Windows.Forms.DialogResult.No Then
                    TabControl_Q.SelectedTab = tabBasic
                    Exit Sub
                End If
            End If

            ofrmShowTable = New frmShowTableQC_3
            ofrmShowTable.CurrentDatabasePath = CurrentWorkingOnDatabasePath
            ofrmShowTable.InputDataTableName = InputDataTableName
            ofrmShowTable.Owner = Me
            ' The SQL is built by string concatenation. The table name is bracketed in both
            ' clauses, and the WHERE clause keeps only rows with a TextResult value.
            ofrmShowTable.SQL_StatementSelectPhase = "SELECT " & ReservedFields & " FROM [" & InputDataTableName & "] "
            ofrmShowTable.SQL_StatementWherePhase = "WHERE Not([" & InputDataTableName & "].[" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.TextResult) & "] is Null) "
            ofrmShowTable.OpenAsQuickFix = True
            ofrmShowTable.QuickFixLevelIndex = 2

            ' With an empty list, QualifierList is never assigned. The dialog is told instead that
            ' only one qualifier set exists.
            If aList.Count = 0 Then
                ofrmShowTable.OnlyOneQualifierSet = True
            Else
                ofrmShowTable.OnlyOneQualifierSet = False
                ofrmShowTable.QualifierList = aList
            End If
            ofrmShowTable.DefaultGraphicResultValue = strDefaultGraphicResultValue
            ofrmShowTable.DefaultNonDectedSymbolUsedInTextResult = txtDefaultNDSymbolUsedInTextResult.Text
            ofrmShowTable.DefaultDetectionLimit = strDetectionLimit

            ' Logs the full statement the dialog will run before the dialog opens.
            InsertMessage("Quick fix: " & ofrmShowTable.SQL_StatementSelectPhase & ofrmShowTable.SQL_StatementWherePhase, False)
            ' The inner Try reports dialog errors itself, and Finally disposes the dialog whether
            ' ShowDialog succeeded or threw.
            Try '7-6-2004
                ofrmShowTable.ShowDialog()
                ' The global flag is only ever set to True here. A dialog with no changes leaves
                ' any earlier True in place.
                If ofrmShowTable.UpdatedChanges = True Then g_blnUserQAQC_RequiresRefresh = True
            Catch ex As Exception '7-6-2004
                MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Finally 'finally is optional
                ofrmShowTable.Dispose()
                System.GC.Collect()
            End Try

        Catch ex As Exception
            ' Catches failures during validation and dialog setup, reporting them through the VB
            ' Err object.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Runs the TextResult check and then the numeric/graphic result check. Only when both pass
    ''' does it store the defaults and enable the QC controls.
    ''' </summary>
    Private Sub btnPreScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreScan.Click

        Try

            ' Only an empty selection is rejected here. The index-to-column mapping used by the
            ' other handlers is not applied in this handler.
            If cboDefaultDL.SelectedIndex = -1 Then
                MessageBox.Show("Please select a valid default DetectionLimit", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            If Len(txtDefaultGraphicResultValue.Text) = 0 Then
                MessageBox.Show("Please set a non-empty default GrapicResult value.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                If IsNumeric(txtDefaultGraphicResultValue.Text) = False Then
                    MessageBox.Show("Please set a valid numeric default GrapicResult value, such as 0.00001 or 0.0001.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If

            ' The checks run in order, and the first failure logs a message and exits. In that
            ' case strDefaultDetectionLimit, strDefaultGraphicResultValue and the QC controls stay
            ' as they were.
            InsertMessage(" QA/QC processing ... ", False)

            If CheckTextResult() Then
                InsertMessage(" - TextResult checking Passed ", False)
                StatusBar1.Refresh()
            Else
                InsertMessage(" - TextResult checking failed ", False)
                Exit Sub
            End If

            'check for numeric result
            If CheckNumericGraphicResult() Then
                InsertMessage(" - TextResult/NumericResult/GraphicResult checking Passed ", False)
                StatusBar1.Refresh()
            Else
                InsertMessage(" - TextResult/NumericResult/GraphicResult checking failed ", False)
                Exit Sub
            End If

            ' Stores the combo's displayed item, implicitly converted to String, rather than the
            ' translated column name that the other two handlers derive from the index.
            strDefaultDetectionLimit = cboDefaultDL.SelectedItem 'this must be here
            strDefaultGraphicResultValue = txtDefaultGraphicResultValue.Text

            ' Clears any error indicator previously shown beside the Pre Scan button.
            ErrorProvider1.SetError(btnPreScan, "")
            ' The controls are only turned on while the caption reads "Pre Scan". Under any other
            ' caption the defaults above are still stored, but blnQualifierChecked is not set.
            If btnPreScan.Text = "Pre Scan" Then
                TurnOnQC_Controls()
                blnQualifierChecked = True 'flag for complete it more than once.
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            ' Finally also runs on the early Exit Sub paths inside the Try, so a collection is
            ' forced after every click.
            System.GC.Collect()
        End Try

    End Sub

    ''' <summary>
    ''' Chooses between two dialogs. The TextResult option opens frmShowTableQC; otherwise
    ''' frmShowTableQC_3 opens on rows flagged vtSysError3. This handler has no outer Try, so an
    ''' exception raised during validation or setup is not caught here.
    ''' </summary>
    Private Sub btnShowResultWithErrorCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowResultWithErrorCheck.Click
        Dim strDetectionLimit, strDefaultNumericValue, strNonDetectedSymbolUsedInQuaifier, strQueryPhase, strDefaultNonDetectedSymbolUsedInTextResult As String

        '-------------------------------------------------------------------------------------------------------------------
        Dim X As Integer

        ' Both branches share this SELECT; only the frmShowTableQC_3 branch adds a WHERE clause.
        strQueryPhase = "SELECT " & ReservedFields & " FROM [" & InputDataTableName & "] "

        If Len(txtDefaultGraphicResultValue.Text) = 0 Then
            MessageBox.Show("Default GraphicResult value for Non_Detected is empty.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        Else
            strDefaultNumericValue = txtDefaultGraphicResultValue.Text
            If IsNumeric(strDefaultNumericValue) = False Then
                MessageBox.Show("Default GraphicResult value for Non_Detected is invalid.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If
        ' The qualifier symbol must be non-empty and non-numeric. For example, "U" is accepted and
        ' "5" is rejected.
        If Len(txtDefaultNDSymbolUsedInQuaifier.Text) = 0 Then
            MessageBox.Show("Default Qaulifier symbol to present Non_Detected in column [" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Qualifier) & "] is empty.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        Else
            strNonDetectedSymbolUsedInQuaifier = txtDefaultNDSymbolUsedInQuaifier.Text
            If IsNumeric(strNonDetectedSymbolUsedInQuaifier) = True Then
                MessageBox.Show("Default Qaulifier symbol to present Non_Detected in column [" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Qualifier) & "] is invalid.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If
        ' The TextResult symbol is not validated and may be empty.
        strDefaultNonDetectedSymbolUsedInTextResult = txtDefaultNDSymbolUsedInTextResult.Text

        Select Case cboDefaultDL.SelectedIndex
            Case 0
                strDetectionLimit = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.DetectionLimit)
            Case 1
                strDetectionLimit = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.RDL)
            Case 2
                strDetectionLimit = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.PQL)
            Case Else
                MessageBox.Show("Default Detection Limit is invalid", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
        End Select

        ' Only this branch passes the two non-detected symbols, as DefaultQualifier and
        ' DefaultQualifierSymbol. No WHERE clause is set for this dialog.
        If optTextResult.Checked Then
            Dim xfrmShowTableQC As frmShowTableQC
            xfrmShowTableQC = New frmShowTableQC
            xfrmShowTableQC.CurrentDatabasePath = CurrentWorkingOnDatabasePath
            xfrmShowTableQC.InputDataTableName = InputDataTableName 'Using data table's name as report name
            xfrmShowTableQC.Owner = Me
            xfrmShowTableQC.SQL_StatementSelectPhase = strQueryPhase
            Dim aList As ArrayList
            Dim obj As EltaTix.clsValidValueList
            aList = New ArrayList

            For X = 0 To lstPresetQDL.Items.Count - 1
                obj = New EltaTix.clsValidValueList
                obj.CopyFrom(lstPresetQDL.Items(X))
                aList.Add(obj)
            Next
            If aList.Count = 0 Then
                xfrmShowTableQC.OnlyOneQualifierSet = True 'Is there only one qualifier set?"
            Else
                xfrmShowTableQC.OnlyOneQualifierSet = False 'Is there only one qualifier set?"
                xfrmShowTableQC.QualifierList = aList
            End If
            xfrmShowTableQC.DefaultQualifier = strNonDetectedSymbolUsedInQuaifier
            xfrmShowTableQC.DefaultQualifierSymbol = strDefaultNonDetectedSymbolUsedInTextResult
            xfrmShowTableQC.DefaultDetectionLimit = strDetectionLimit 'take care of the DetectionLimit issue.
            xfrmShowTableQC.DefaultGraphicResultValue = strDefaultNumericValue
            Try
                xfrmShowTableQC.ShowDialog()
                If xfrmShowTableQC.UpdatedChanges = True Then g_blnUserQAQC_RequiresRefresh = True
            Catch ex As Exception
                MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Finally
                xfrmShowTableQC.Dispose()
                System.GC.Collect()
            End Try
        Else 'This is for the option of "Use Default"
            'Using DetectionLimit As detection limit
            Dim xfrmShowTableQC_3 As frmShowTableQC_3
            xfrmShowTableQC_3 = New frmShowTableQC_3
            xfrmShowTableQC_3.CurrentDatabasePath = CurrentWorkingOnDatabasePath
            xfrmShowTableQC_3.InputDataTableName = InputDataTableName
            xfrmShowTableQC_3.Owner = Me
            xfrmShowTableQC_3.SQL_StatementSelectPhase = strQueryPhase
            ' Restricts the dialog to rows whose QAFlag contains vtSysError3, sorted by QAFlag and
            ' then by the translated ID column.
            xfrmShowTableQC_3.SQL_StatementWherePhase = "WHERE ([QAFlag] like '%vtSysError3%') ORDER BY [QAFlag], [" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.ID) & "]"

            ' Unlike the quick-fix handler, this opens frmShowTableQC_3 in normal mode, and no
            ' QuickFixLevelIndex is set.
            xfrmShowTableQC_3.OpenAsQuickFix = False

            Dim aList As ArrayList
            Dim obj As EltaTix.clsValidValueList
            aList = New ArrayList
            For X = 0 To lstPresetQDL.Items.Count - 1
                obj = New EltaTix.clsValidValueList
                obj.CopyFrom(lstPresetQDL.Items(X))
                aList.Add(obj)
            Next

            ' The same empty-list rule as the other handlers: with no pairs, QualifierList stays
            ' unassigned.
            If aList.Count = 0 Then
                xfrmShowTableQC_3.OnlyOneQualifierSet = True 'Is there only one qualifier set?"
            Else
                xfrmShowTableQC_3.OnlyOneQualifierSet = False 'Is there only one qualifier set?"
                xfrmShowTableQC_3.QualifierList = aList
            End If
            xfrmShowTableQC_3.DefaultDetectionLimit = strDetectionLimit 'take care of the DetectionLimit issue.
            xfrmShowTableQC_3.DefaultGraphicResultValue = strDefaultNumericValue
            Try
                xfrmShowTableQC_3.ShowDialog()
                ' As in the other branch, the refresh flag is raised only when the dialog reports
                ' changes, and Finally then disposes the form and forces a collection.
                If xfrmShowTableQC_3.UpdatedChanges = True Then g_blnUserQAQC_RequiresRefresh = True
            Catch ex As Exception
                MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Finally
                xfrmShowTableQC_3.Dispose()
                System.GC.Collect()
            End Try

        End If

    End Sub


#End Region

End Class
