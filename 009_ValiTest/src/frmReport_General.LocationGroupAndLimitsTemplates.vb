' Builds grouped SELECT queries on the current input table from column names the user has typed or
' dragged into text boxes. It shows each result in a grid and turns every result row into a
' template item held in a form-level collection. The save handlers write those collections to an
' XML file picked in SaveFileDialog1, so a refresh must run before a save can find anything to
' write. Field names reach the text boxes by drag and drop from list boxes filled from
' aFiledNamesListFromDB: MouseDown starts the drag, DragEnter accepts text and each DragDrop
' copies it into its box. With Option Compare Text, string comparisons in this file ignore case.
Option Compare Text

Imports System.Data.OleDb
Imports System.IO

Imports EltaTix


Partial Public Class frmReport_General
    Inherits System.Windows.Forms.Form

#Region "To Save Add-in related Info in DTS"

    ' ---------------------------------------------------------------
    ' For Combine all related table fields together 
    ' ---------------------------------------------------------------
    Private Function RefreshDataGridVVL(ByVal strGivenField1 As String, ByVal strGivenField2 As String, _
                               ByVal strGivenField3 As String, ByVal strGivenField4 As String, _
                               ByVal strGivenField5 As String, ByVal strGivenField6 As String) As Boolean
        ' The shared g_objDbConnString is pointed at CurrentWorkingOnDatabasePath before its
        ' ConnectionString is read, so the query runs against whatever database is current when
        ' this method is called.
        g_objDbConnString.ConnectionFilePath = CurrentWorkingOnDatabasePath
        Dim strConnectionString As String = g_objDbConnString.ConnectionString
        Dim adapter As New OleDbDataAdapter()
        Dim ds As New DataSet()
        Dim objCBuilder As New OleDbCommandBuilder()
        Dim objConnection As New OleDbConnection(strConnectionString)
        Dim dtTable As DataTable
        Dim dtPreSampleRow As DataRow
        Dim dvTable As DataView
        Dim SQL As String
        Dim fSQL As String

        Dim rindex As Integer
        Dim rowCount As Integer

        Dim objValidValueList As clsValidValueList
        ' Both form-level flags are reset before any query runs, so they read False even if the
        ' query below fails.
        blnChanged = False
        UpdatedChanges = False

        ' These flags record which optional columns (fields 3, 5 and 6) were added to the query.
        ' The row loop reads only columns that exist, because indexing a DataRow by a column name
        ' that is not in the result throws.
        Dim bln1Exist As Boolean = False
        Dim bln2Exist As Boolean = False
        Dim bln3Exist As Boolean = False

        Try

            ' Field names may not contain a closing bracket
            strGivenField1 = Replace(strGivenField1, "]", "")
            strGivenField2 = Replace(strGivenField2, "]", "")
            strGivenField3 = Replace(strGivenField3, "]", "")
            strGivenField4 = Replace(strGivenField4, "]", "")
            strGivenField5 = Replace(strGivenField5, "]", "")
            strGivenField6 = Replace(strGivenField6, "]", "")

            '---------------------------------------------------------------------------------
            ' for gSQL
            '---------------------------------------------------------------------------------
            SQL = "SELECT [" & strGivenField1 & "], [" & strGivenField2 & _
            "], [" & strGivenField4 & "]"
            '---------------------------------------------------------------------------------
            ' for grSQL
            '---------------------------------------------------------------------------------
            fSQL = "GROUP BY [" & strGivenField1 & "], [" & strGivenField2 & _
             "], [" & strGivenField4 & "]"

            '---------------------------------------------------------------------------------
            ' Add in more if field value exists
            '---------------------------------------------------------------------------------
            If Len(strGivenField3) > 0 Then
                ' The SELECT list and the GROUP BY list grow together, so every selected column is
                ' also grouped and the query needs no aggregate functions.
                SQL = SQL & ", [" & strGivenField3 & "]"
                fSQL = fSQL & ", [" & strGivenField3 & "]"
                bln1Exist = True
            End If
            If Len(strGivenField5) > 0 Then
                SQL = SQL & ", [" & strGivenField5 & "]"
                fSQL = fSQL & ", [" & strGivenField5 & "]"
                bln2Exist = True
            End If
            If Len(strGivenField6) > 0 Then
                SQL = SQL & ", [" & strGivenField6 & "]"
                fSQL = fSQL & ", [" & strGivenField6 & "]"
                bln3Exist = True
            End If

            ' Example: fields "Tbl", "Fld", "Fmt", "Val", "", "" and input table "Input" give
            ' SELECT [Tbl], [Fld], [Val], [Fmt] FROM [Input] GROUP BY [Tbl], [Fld], [Val], [Fmt]
            ' ORDER BY [Tbl], [Fld], [Val]. Grouping by every selected column returns each
            ' distinct combination once. Field 3 follows field 4 in the SELECT list.
            SQL = SQL & " FROM [" & Replace(InputDataTableName, "]", "") & "] " & fSQL _
               & " ORDER BY [" & strGivenField1 & "], [" & strGivenField2 & "], [" & strGivenField4 & "]"
            '---------------------------------------------------------------------------------
            ' Data Connection Open
            '---------------------------------------------------------------------------------
            objConnection.Open()
            adapter.SelectCommand = New OleDbCommand(SQL, objConnection)
            objCBuilder = New OleDbCommandBuilder(adapter)

            ds.Clear()
            ds.Tables.Clear()

            ' Fill creates the table "VVLTable" with columns named after the selected fields. The
            ' row loop below depends on this, because it indexes rows by the same field names.
            adapter.Fill(ds, "VVLTable")
            dvTable = ds.Tables("VVLTable").DefaultView

            ' The data source is cleared before the new view is bound, so the grid drops the
            ' columns of an earlier query before it shows the new one.
            DataGridView_VVL.DataSource = Nothing
            DataGridView_VVL.DataSource = dvTable
            DataGridView_VVL.Refresh()

            rowCount = ds.Tables("VVLTable").Rows.Count

            ' With zero rows the method returns False and does not clear
            ' aValidValueListCollectionReadyToBeSaved, so any earlier contents remain for a later
            ' save.
            If rowCount = 0 Then
                InsertMessage("No valid entries.", True)
                RefreshDataGridVVL = False
            Else
                ' The collection is cleared only once rows exist. It then holds exactly one item
                ' per result row, in the ORDER BY order.
                aValidValueListCollectionReadyToBeSaved.Clear()

                For rindex = 0 To ds.Tables("VVLTable").Rows.Count - 1
                    dtPreSampleRow = ds.Tables("VVLTable").Rows(rindex)
                    objValidValueList = New clsValidValueList

                    ' A null cell leaves that property at the clsValidValueList default. A
                    ' non-null value is assigned through an implicit conversion to the property's
                    ' type.
                    If IsDBNull(dtPreSampleRow(strGivenField1)) Then
                    Else
                        objValidValueList.FieldTableName = dtPreSampleRow(strGivenField1)
                    End If

                    If IsDBNull(dtPreSampleRow(strGivenField2)) Then
                    Else
                        objValidValueList.FieldName = dtPreSampleRow(strGivenField2)
                    End If

                    ' Field 3 maps to FieldDataFormat, field 5 to FieldFlag and field 6 to
                    ' FieldDescription, each only when its column was added to the query.
                    If bln1Exist = True Then
                        If IsDBNull(dtPreSampleRow(strGivenField3)) Then
                        Else
                            objValidValueList.FieldDataFormat = dtPreSampleRow(strGivenField3)
                        End If
                    End If

                    If IsDBNull(dtPreSampleRow(strGivenField4)) Then
                    Else
                        objValidValueList.FieldValidValue = dtPreSampleRow(strGivenField4)
                    End If

                    If bln2Exist = True Then
                        If IsDBNull(dtPreSampleRow(strGivenField5)) Then
                        Else
                            objValidValueList.FieldFlag = dtPreSampleRow(strGivenField5)
                        End If
                    End If

                    If bln3Exist = True Then
                        If IsDBNull(dtPreSampleRow(strGivenField6)) Then
                        Else
                            objValidValueList.FieldDescription = dtPreSampleRow(strGivenField6)
                        End If
                    End If
                    aValidValueListCollectionReadyToBeSaved.Add(objValidValueList)
                Next rindex

                InsertMessage(" Showing Records: " & rowCount, False)
                objConnection.Close()

                RefreshDataGridVVL = True
            End If

        Catch expErr As Exception
            ' Any failure in opening, filling or converting a row lands here. Err.Description and
            ' Err.Number come from the Visual Basic Err object, which is set from the caught
            ' exception. If the failure happens inside the loop, the collection has already been
            ' cleared and holds only the rows added so far.
            MessageBox.Show("Could not use as Valid Value List group: " + vbNewLine + Err.Description, _
            "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            RefreshDataGridVVL = False
        Finally
            ' Finally runs on every path, so the connection is also closed after an exception and
            ' in the zero-row branch, which does not close it itself.
            objConnection.Close()
        End Try
    End Function


    ' ---------------------------------------------------------------
    ' For Combine all related table fields together 
    ' ---------------------------------------------------------------
    Private Function RefreshDataGridLimits() As Boolean


        ' Field names may not contain a closing bracket
        Dim strParameterName As String = Replace(txtLimitsPName.Text, "]", "")
        ' Each text box value has "]" stripped the same way. For example, "Val]ue" becomes
        ' "Value", so each name stays inside a single [ ] pair in the SQL.
        Dim strCAS As String = Replace(txtLimitsCAS.Text, "]", "")
        Dim strValue As String = Replace(txtLimitsValue.Text, "]", "")
        Dim strMedium As String = Replace(txtLimitsMedium.Text, "]", "")
        Dim strUnit As String = Replace(txtLimitsUnits.Text, "]", "")
        Dim strStatus As String = Replace(txtLimitsStatus.Text, "]", "")
        Dim strComments As String = Replace(txtLimitsComments.Text, "]", "")
        Dim strNameR As String = Replace(txtLimitsName.Text, "]", "")   ' RegulationName

        '---------------------------------------------------------------------------------
        ' Input Check 
        '---------------------------------------------------------------------------------
        If Len(strParameterName) = 0 Then
            ' Five fields are required and are checked in this order: parameter name, value,
            ' medium, units, regulation name. The first empty one is reported and the method
            ' returns False before any database work. CAS, status and comments are optional.
            MessageBox.Show("required field [LimitsParameterName] can't be empty.", "Error", _
                                  MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        If Len(strValue) = 0 Then
            MessageBox.Show("required field [LimitsValue] can't be empty.", "Error", _
                                  MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        If Len(strMedium) = 0 Then
            MessageBox.Show("required field [LimitsMedium] can't be empty.", "Error", _
                                  MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        If Len(strUnit) = 0 Then
            MessageBox.Show("required field [LimitsUnits] can't be empty.", "Error", _
                                  MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        If Len(strNameR) = 0 Then
            MessageBox.Show("required field [LimitsName] can't be empty.", "Error", _
                                  MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        ' Get ready for SQL
        g_objDbConnString.ConnectionFilePath = CurrentWorkingOnDatabasePath
        Dim strConnectionString As String = g_objDbConnString.ConnectionString
        Dim adapter As New OleDbDataAdapter()
        Dim ds As New DataSet()
        Dim objCBuilder As New OleDbCommandBuilder()
        Dim objConnection As New OleDbConnection(strConnectionString)
        Dim dtTable As DataTable
        Dim dtPreSampleRow As DataRow
        Dim dvTable As DataView
        Dim SQL As String
        Dim fSQL As String

        Dim rindex As Integer
        Dim rowCount As Integer

        Dim objLimitsItem As clsLimitsItem
        ' These flags are reset only after the input checks pass. A rejected input leaves them
        ' unchanged.
        blnChanged = False
        UpdatedChanges = False

        Dim bln1Exist As Boolean = False
        Dim bln2Exist As Boolean = False
        Dim bln3Exist As Boolean = False

        Try

            '---------------------------------------------------------------------------------
            ' for gSQL
            '---------------------------------------------------------------------------------
            SQL = "SELECT [" & strParameterName & "], [" & strValue & "], [" & _
            strMedium & "], [" & strUnit & "], [" & strNameR & "]"
            '---------------------------------------------------------------------------------
            ' for grSQL
            '---------------------------------------------------------------------------------
            fSQL = "GROUP BY [" & strNameR & "], [" & strParameterName & "], [" & strValue & _
             "], [" & strMedium & "], [" & strUnit & "]"

            '---------------------------------------------------------------------------------
            ' Add in more if field value exists
            '---------------------------------------------------------------------------------
            If Len(strCAS) > 0 Then
                ' The optional CAS, status and comments columns are appended in that order after
                ' the five required ones, each in both SELECT and GROUP BY.
                SQL = SQL & ", [" & strCAS & "]"
                fSQL = fSQL & ", [" & strCAS & "]"
                bln1Exist = True
            End If

            If Len(strStatus) > 0 Then
                SQL = SQL & ", [" & strStatus & "]"
                fSQL = fSQL & ", [" & strStatus & "]"
                bln2Exist = True
            End If
            If Len(strComments) > 0 Then
                SQL = SQL & ", [" & strComments & "]"
                fSQL = fSQL & ", [" & strComments & "]"
                bln3Exist = True
            End If

            ' Example: name "Reg", parameter "P", value "V", medium "M", unit "U", status "S", CAS
            ' and comments empty, table "Input" gives SELECT [P], [V], [M], [U], [Reg], [S] FROM
            ' [Input] GROUP BY [Reg], [P], [V], [M], [U], [S] ORDER BY [Reg], [P], [M], [V]. The
            ' GROUP BY order differs from the SELECT order but covers the same columns. Rows sort
            ' by regulation name first, then by medium before value.
            SQL = SQL & " FROM [" & Replace(InputDataTableName, "]", "") & "] " & fSQL _
               & " ORDER BY [" & strNameR & "], [" & strParameterName & "], [" & _
                strMedium & "], [" & strValue & "]"
            '---------------------------------------------------------------------------------
            ' Data Connection Open
            '---------------------------------------------------------------------------------
            objConnection.Open()
            adapter.SelectCommand = New OleDbCommand(SQL, objConnection)
            objCBuilder = New OleDbCommandBuilder(adapter)

            ds.Clear()
            ds.Tables.Clear()

            ' The table "TableLimits" gets columns named after the entered fields, and these names
            ' are used to read each row below.
            adapter.Fill(ds, "TableLimits")
            dvTable = ds.Tables("TableLimits").DefaultView

            DataGridView_Limits.DataSource = Nothing
            DataGridView_Limits.DataSource = dvTable

            DataGridView_Limits.Refresh()

            rowCount = ds.Tables("TableLimits").Rows.Count

            ' As in the valid-value method, an empty result keeps the previous
            ' aLimitsCollectionReadyToBeSaved contents.
            If rowCount = 0 Then
                InsertMessage("No valid entries.", True)
                RefreshDataGridLimits = False
            Else
                aLimitsCollectionReadyToBeSaved.Clear()

                For rindex = 0 To ds.Tables("TableLimits").Rows.Count - 1
                    dtPreSampleRow = ds.Tables("TableLimits").Rows(rindex)
                    objLimitsItem = New clsLimitsItem


                    ' Null cells are skipped and leave the clsLimitsItem property at its default.
                    ' Every other cell is converted implicitly on assignment.
                    If IsDBNull(dtPreSampleRow(strParameterName)) Then
                    Else
                        objLimitsItem.ParameterName = dtPreSampleRow(strParameterName)
                    End If

                    ' CAS is read only when its column was queried. Status and comments below
                    ' follow the same rule through their flags.
                    If bln1Exist = True Then
                        If IsDBNull(dtPreSampleRow(strCAS)) Then
                        Else
                            objLimitsItem.ParameterCas = dtPreSampleRow(strCAS)
                        End If
                    End If


                    If IsDBNull(dtPreSampleRow(strValue)) Then
                    Else
                        objLimitsItem.LimitsValue = dtPreSampleRow(strValue)
                    End If

                    If IsDBNull(dtPreSampleRow(strMedium)) Then
                    Else
                        objLimitsItem.LimitsMedium = dtPreSampleRow(strMedium)
                    End If

                    If IsDBNull(dtPreSampleRow(strUnit)) Then
                    Else
                        objLimitsItem.LimitsUnit = dtPreSampleRow(strUnit)
                    End If


                    If bln2Exist = True Then
                        If IsDBNull(dtPreSampleRow(strStatus)) Then
                        Else
                            objLimitsItem.LimitsStatus = dtPreSampleRow(strStatus)
                        End If
                    End If
                    If bln3Exist = True Then
                        If IsDBNull(dtPreSampleRow(strComments)) Then
                        Else
                            objLimitsItem.LimitsComments = dtPreSampleRow(strComments)
                        End If
                    End If

                    ' The regulation name column is always queried because it is required, so it
                    ' is read without a flag check.
                    If IsDBNull(dtPreSampleRow(strNameR)) Then
                    Else
                        objLimitsItem.RegulationName = dtPreSampleRow(strNameR)
                    End If

                    aLimitsCollectionReadyToBeSaved.Add(objLimitsItem)
                Next rindex

                InsertMessage(" Showing Records: " & rowCount, False)
                objConnection.Close()

                RefreshDataGridLimits = True
            End If

        Catch expErr As Exception
            ' Errors from the query or from row conversion end here. The collection may be partly
            ' refilled if the failure happened inside the loop.
            MessageBox.Show("Could not use as Limits group: " + vbNewLine + Err.Description, _
            "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            RefreshDataGridLimits = False
        Finally
            ' The connection is closed on every path, including after an exception.
            objConnection.Close()
        End Try
    End Function

#End Region

#Region "Location Group Template"


#Region "EventHandler"
    Private Sub lblFields_Location_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblFields_Location.DoubleClick
        '---------------------------------------------------------------------------------
        ' Add in more if field value exists
        '---------------------------------------------------------------------------------
        Dim intI01 As Int32
        Try
            ' The list is cleared and refilled in the order of aFiledNamesListFromDB, so repeated
            ' double-clicks do not duplicate entries.
            lstAllFieldsFromDB.Items.Clear()
            For intI01 = 0 To aFiledNamesListFromDB.Count - 1
                lstAllFieldsFromDB.Items.Add(aFiledNamesListFromDB(intI01))
            Next intI01
        Catch expErr As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnAutoFill_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAutoFill_LocationGroup.Click
        Try
            '---------------------------------------------------------------------------------
            ' Input Check 
            '---------------------------------------------------------------------------------
            If Len(txtSiteID.Text) = 0 Then
                MessageBox.Show("required field [SiteID] can't be empty.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Dim strSiteID As String = txtSiteID.Text
            Dim strEAsX As String = txtEastAsX.Text
            Dim strNAsY As String = txtNorthAsY.Text
            Dim strCName As String = txtCoordinatesName.Text
            Dim strDesc As String = txtDescription.Text

            ' The grid and aLocationGroupReadyToBeSaved that the save handler reads are expected
            ' to come from this call.
            RefreshDataGridLocationGroup(strSiteID, strEAsX, strNAsY, strCName, strDesc)
        Catch expError As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lstAllFieldsFromDB_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstAllFieldsFromDB.MouseDown
        Try
            ' sender is used late-bound as the list box. A click below the last item gives
            ' IndexFromPoint -1, and the check below then selects the last item so a drag can
            ' still start. Errors in this block are ignored.
            sender.Focus()
            sender.SelectedIndex = sender.IndexFromPoint(New Point(e.X, e.Y))
            If sender.SelectedIndex = -1 AndAlso sender.Items.Count > 0 Then
                sender.SelectedIndex = sender.Items.Count - 1
            End If
        Catch expErr01 As Exception
        End Try

        Dim objSelected As String

        Try
            ' A double-click (Clicks = 2) exits without dragging. A single click also exits when
            ' nothing is selected or the list is empty.
            If e.Clicks <> 2 Then
                If lstAllFieldsFromDB.SelectedIndex = -1 Then
                    Exit Sub
                End If
                If lstAllFieldsFromDB.Items.Count = 0 Then
                    Exit Sub
                End If
            Else
                Exit Sub
            End If

            ' ---------------------------------------------------------------------
            ' WHEN USER CLICKS DOWN THE MOUSE BUTTON ON A LISTITEM!
            ' ---------------------------------------------------------------------
            If e.Button = MouseButtons.Left Then
                ' Each list item is an object from aFiledNamesListFromDB, and its FieldName member
                ' is read late-bound, so every item must expose FieldName. That text is the drag
                ' payload.
                objSelected = lstAllFieldsFromDB.Items(lstAllFieldsFromDB.SelectedIndex).FieldName.ToString
                ' The payload is a plain string, which is why the text boxes' DragEnter handler
                ' tests for DataFormats.Text.
                lstAllFieldsFromDB.DoDragDrop(objSelected, DragDropEffects.Move)
            End If
        Catch expErr02 As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub LocationGruopTxt3Fields_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
        Handles txtSiteID.DragEnter, txtEastAsX.DragEnter, txtNorthAsY.DragEnter _
        , txtCoordinatesName.DragEnter, txtDescription.DragEnter
        ' A drag holding text is accepted as a move. Its DragDrop handler then replaces the box
        ' text with the dropped field name.
        If e.Data.GetDataPresent(DataFormats.Text) Then e.Effect = DragDropEffects.Move Else e.Effect = DragDropEffects.None
    End Sub
    ''' <summary>
    ''' Each drop replaces the whole box text with the dropped field name rather than appending to
    ''' it.
    ''' </summary>
    Private Sub txtSiteID_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtSiteID.DragDrop
        txtSiteID.Text = e.Data.GetData(DataFormats.Text).ToString
    End Sub
    Private Sub txtEastAsX_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtEastAsX.DragDrop
        txtEastAsX.Text = e.Data.GetData(DataFormats.Text).ToString
    End Sub
    Private Sub txtNorthAsY_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtNorthAsY.DragDrop
        txtNorthAsY.Text = e.Data.GetData(DataFormats.Text).ToString
    End Sub
    Private Sub txtCoordinatesName_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtCoordinatesName.DragDrop
        txtCoordinatesName.Text = e.Data.GetData(DataFormats.Text).ToString
    End Sub
    Private Sub txtDescription_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtDescription.DragDrop
        txtDescription.Text = e.Data.GetData(DataFormats.Text).ToString
    End Sub

    Private Sub btnSaveLocationGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveLocationGroup.Click
        Dim strFullPath01 As String
        Dim intI02 As Integer
        Dim objLocation As clsLocation
        Try
            With SaveFileDialog1
                ' The dialog opens in the folder given by g_objAiFolder.SelectFolder, and FileName
                ' is reset so no earlier name is offered.
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Save As a LocationGroup Template"
                .Filter = "XML file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            ' If cancel button is pressed, exit ---------------------------------------
            If SaveFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If

            ' IF NOT CANCEL BUTTON - OK CODE
            strFullPath01 = Path.GetFullPath(SaveFileDialog1.FileName)
            ' The full path is taken from the dialog before
            ' ResetCurrentDirectory_AfterFileReturned runs. The checks below come after the file
            ' is chosen, so an empty collection writes nothing even though a path was picked.
            ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)

            '---------------------------------------------------------------------------------
            ' Input Check 
            '---------------------------------------------------------------------------------
            If aLocationGroupReadyToBeSaved.Count = 0 Then
                MessageBox.Show("No valid Location entries.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            ' When the grid row count differs from the collection count, the collection is rebuilt
            ' from the grid using cells 0 to 4 by position: name, east, north, coordinates name,
            ' description. For example, 3 grid rows against 2 items gives 3 new items. When the
            ' counts are equal, the existing collection is saved as it is.
            If DataGridView_Location.Rows.Count <> aLocationGroupReadyToBeSaved.Count Then
                aLocationGroupReadyToBeSaved.Clear()
                For intI02 = 0 To DataGridView_Location.Rows.Count - 1
                    objLocation = New clsLocation
                    objLocation.LocationName = DataGridView_Location.Rows(intI02).Cells(0).Value.ToString
                    ' CDbl converts the cell text using the current culture, so "12.5" becomes
                    ' 12.5. Non-numeric text throws, nothing is saved, and the collection is left
                    ' cleared and partly rebuilt.
                    objLocation.LocationEast = CDbl(DataGridView_Location.Rows(intI02).Cells(1).Value.ToString)
                    objLocation.LocationNorth = CDbl(DataGridView_Location.Rows(intI02).Cells(2).Value.ToString)
                    objLocation.LocationCoordinatesName = DataGridView_Location.Rows(intI02).Cells(3).Value.ToString
                    objLocation.LocationDescription = DataGridView_Location.Rows(intI02).Cells(4).Value.ToString
                    aLocationGroupReadyToBeSaved.Add(objLocation)
                Next intI02
            End If
            ' The success message, the message box and the rtfLog line appear only when
            ' SaveLocationGroupSingle returns True. A False result shows nothing here.
            If modLibrary.SaveLocationGroupSingle(aLocationGroupReadyToBeSaved, True, strFullPath01) = True Then
                InsertMessage("Location Group saved as : " & strFullPath01, False)
                MessageBox.Show("Location Group saved as : " & strFullPath01, EPI_ProductName_VT, _
                                   MessageBoxButtons.OK, MessageBoxIcon.Information)
                rtfLog.Text = rtfLog.Text & vbNewLine & " - Location Group saved as : " & strFullPath01
            End If

        Catch expError As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#End Region

#Region "Regulation Limits Template"

#Region "EventHandler"
    Private Sub btnAutoFill_Limits_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAutoFill_Limits.Click
        ' The Boolean result is not used, because RefreshDataGridLimits shows its own messages for
        ' empty input, empty results and errors.
        RefreshDataGridLimits()
    End Sub
    Private Sub btnSaveLimits_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveLimits.Click
        Dim objGTFO As clsGeneralTemplateFileOperation
        Dim strFullPath01 As String

        Try
            With SaveFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Save As a Regulation Limits Template"
                .Filter = "XML file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            ' If cancel button is pressed, exit ---------------------------------------
            If SaveFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If

            ' IF NOT CANCEL BUTTON - OK CODE
            strFullPath01 = Path.GetFullPath(SaveFileDialog1.FileName)
            ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)

            '---------------------------------------------------------------------------------
            ' Input Check 
            '---------------------------------------------------------------------------------
            If aLimitsCollectionReadyToBeSaved.Count = 0 Then
                ' An empty collection stops the save after the file was chosen. Unlike the
                ' location save, the grid is not read back, so exactly the items from the last
                ' successful refresh are written.
                MessageBox.Show("No valid entries.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' A new clsGeneralTemplateFileOperation is created for each save, and only a True
            ' result from SaveLimitsGroupSingle produces the messages and the log line.
            objGTFO = New clsGeneralTemplateFileOperation

            If objGTFO.SaveLimitsGroupSingle(aLimitsCollectionReadyToBeSaved, True, strFullPath01) = True Then
                InsertMessage("Regulation Limits Template saved as : " & strFullPath01, False)
                MessageBox.Show("Regulation Limits Template saved as : " & strFullPath01, EPI_ProductName_VT, _
                                   MessageBoxButtons.OK, MessageBoxIcon.Information)
                rtfLog.Text = rtfLog.Text & vbNewLine & " - Regulation Limits Template saved as : " & strFullPath01
            End If

        Catch expError As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lblFields_Limits_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblFields_Limits.DoubleClick
        '---------------------------------------------------------------------------------
        ' Add in more if field value exists
        '---------------------------------------------------------------------------------
        Dim intI04 As Int32
        Try
            ' This fills the limits field list from the same aFiledNamesListFromDB source as the
            ' location list, clearing it first so entries are not repeated.
            lstAllFieldsFromDB_Limits.Items.Clear()
            For intI04 = 0 To aFiledNamesListFromDB.Count - 1
                lstAllFieldsFromDB_Limits.Items.Add(aFiledNamesListFromDB(intI04))
            Next intI04
        Catch expErr As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#End Region

End Class
