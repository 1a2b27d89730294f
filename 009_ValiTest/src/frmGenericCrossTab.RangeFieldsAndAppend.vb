' Imports a cross-tab block from an Excel worksheet into the Access table tblCrossTab, and manages
' the form's editors that describe the block's layout. The field editors live in three
' TableLayoutPanels (tlpColumn, tlpRow, tlpPivot), and the Add/Delete routines grow or shrink them
' one field at a time. For columns and rows those routines then rewrite the end address in txtC2
' or txtR2 through SetC2/SetR2, while setColumn/setRow work the other way and resize the panels to
' match a typed range. RearrangeDataRowAndAppendToAccessTable reads the data, row-header and
' column-header ranges, unpivots each group of data cells into one new Access row with its header
' values, and saves all of them in one Update. Option Compare Text makes every string '=' here
' case-insensitive, including the DATETIME checks and the control-name matches.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Partial Public Class frmGenericCrossTab
    Inherits System.Windows.Forms.Form

#Region "Global General Variable"
#End Region

#Region "Import From Excel to Access database"
#Region "Drag & Drop"

#End Region

#Region "Rearrange Data & Append Row To Access Table"
    ''' <summary>
    ''' Returns True once all rebuilt rows are saved, and False after showing the error. Three
    ''' ranges of the same sheet are read: SelectedRangeData, SelectedRangeRow and
    ''' SelectedRangeColumn. Each data row m is cut into groups of as many adjacent cells as
    ''' aPivotDataFieldList holds. Each group becomes one tblCrossTab row carrying those cell
    ''' values, the column-header values from row m of the column range, and the row-header values
    ''' found in column n, the group's first cell index, of every row of the row range.
    ''' </summary>
    Private Function RearrangeDataRowAndAppendToAccessTable(ByVal strGivenExcelPath As String, ByVal strGivenWorkSheetName As String) As Boolean
        ' Declared outside Try so the Catch block can close the Access connection when the failure
        ' came after it was created.
        Dim objConnCrossTab As OleDbConnection = Nothing
        Try
            Dim daCrossTab As OleDbDataAdapter
            Dim daExcel As OleDbDataAdapter

            Dim cbCrosstab As OleDbCommandBuilder

            Dim objConnExcel As OleDbConnection
            ''--------------------------------

            Dim dtCrossTab As DataTable
            Dim dsCrossTab As DataSet

            Dim dsExcel As DataSet
            Dim dtCellData As DataTable
            Dim dtColumnField As DataTable
            Dim dtRowField As DataTable

            Dim NewRow_RearrangeData As DataRow
            ''--------------------------------

            Dim k As Integer, l As Integer
            Dim m As Integer, n As Integer
            Dim o As Integer, p As Integer

            Dim lngRowDataTableRowCount As Integer

            Dim lngPivotDataFieldCount As Integer
            Dim lngColumnDataTableRowCount As Integer

            Dim lngCellDataTableRowCount As Integer
            ''--------------------------------

            Dim lngCellDataTableColumnCount As Integer
            Dim lngRowDataTableColumnCount As Integer

            Dim lngColumnDataTableColumnCount As Integer
            Dim strConnExcel As String
            Dim strConnCrossTab As String

            Dim varDateTimeValue As DateTime

            Dim strFieldName As String

            Dim strSQLStatement_ExcelData As String
            Dim strSQLStatement_ExcelColumn As String
            Dim strSQLStatement_ExcelRow As String

            Dim strSQLStatement_CrossTab As String
            Dim strCurrentCellText As String


            ' ConnectionFilePath must be set before ConnectionString is read. The same shared
            ' g_objDbConnString is later pointed at InternalDatabasePath, so the Excel string has
            ' to be captured now.
            With g_objDbConnString
                .ConnectionFilePath = strGivenExcelPath
                strConnExcel = .ConnectionString & .SetupExcelExtendedProperties(False, False, False)
            End With

            ' The connection is never opened explicitly; OleDbDataAdapter.Fill opens a closed
            ' connection itself and closes it again after each fill.
            objConnExcel = New OleDbConnection(strConnExcel)

            daExcel = New OleDbDataAdapter

            dsExcel = New DataSet

            ''--------------------------------
            strSQLStatement_ExcelData = "SELECT * FROM [" & strGivenWorkSheetName & "$" & Me.SelectedRangeData & "]"
            ' These queries use the [Sheet$Range] form of the Excel OLE DB provider, so only the
            ' cells inside the chosen range come back. A range text the provider cannot read fails
            ' at Fill and ends in the Catch block.
            strSQLStatement_ExcelRow = "SELECT * FROM [" & strGivenWorkSheetName & "$" & Me.SelectedRangeRow & "]"
            strSQLStatement_ExcelColumn = "SELECT * FROM [" & strGivenWorkSheetName & "$" & Me.SelectedRangeColumn & "]"
            ''--------------------------------

            dtRowField = New DataTable
            dtColumnField = New DataTable
            dtCellData = New DataTable

            dsExcel.Clear()
            ''--------------------------------------------------------

            daExcel.SelectCommand = New OleDbCommand(strSQLStatement_ExcelData, objConnExcel)

            ' Each range gets its own named table in dsExcel, and the local variable is rebound to
            ' that table so Fill loads into the DataSet's copy.
            dsExcel.Tables.Add("PivotData")

            dtCellData.Clear()
            dtCellData = dsExcel.Tables("PivotData")

            ' The loops below index the header tables with the data table's own indexes. The
            ' column-header range therefore needs at least as many rows as the data range. The
            ' row-header range needs a cell in every data column where a group starts.
            daExcel.Fill(dtCellData)

            ''------------------------------------------------------------------------

            daExcel.SelectCommand = New OleDbCommand(strSQLStatement_ExcelRow, objConnExcel)

            dsExcel.Tables.Add("RowHeader")

            dtRowField.Clear()
            dtRowField = dsExcel.Tables("RowHeader")

            daExcel.Fill(dtRowField)

            ''----------------------
            daExcel.SelectCommand = New OleDbCommand(strSQLStatement_ExcelColumn, objConnExcel)

            dsExcel.Tables.Add("ColumnHeader")

            dtColumnField.Clear()
            dtColumnField = dsExcel.Tables("ColumnHeader")

            daExcel.Fill(dtColumnField)

            ''------------------------------------------------------------------------


            ''find the row number of RowData
            lngRowDataTableRowCount = dtRowField.Rows.Count
            ' Only the row count of the row-header range drives a loop: each of its rows maps, by
            ' position, to one entry of aRowFieldList.
            lngRowDataTableColumnCount = dtRowField.Columns.Count

            ''find the column number of Column
            lngColumnDataTableRowCount = dtColumnField.Rows.Count
            ' Only the column count of the column-header range drives a loop: each of its columns
            ' maps, by position, to one entry of aColumnFieldList.
            lngColumnDataTableColumnCount = dtColumnField.Columns.Count

            ''find the row number of PivotData
            lngCellDataTableRowCount = dtCellData.Rows.Count
            lngCellDataTableColumnCount = dtCellData.Columns.Count

            ' All three Excel tables are already in memory, so the workbook connection is closed
            ' before the Access table is opened.
            objConnExcel.Close()

            strSQLStatement_CrossTab = "Select * From tblCrossTab"

            With g_objDbConnString
                .ConnectionFilePath = Me.InternalDatabasePath
                strConnCrossTab = .ConnectionString
            End With

            objConnCrossTab = New OleDbConnection(strConnCrossTab)

            daCrossTab = New OleDbDataAdapter
            cbCrosstab = New OleDbCommandBuilder
            dsCrossTab = New DataSet

            daCrossTab.SelectCommand = New OleDbCommand(strSQLStatement_CrossTab, objConnCrossTab)
            ' Built on daCrossTab, the command builder derives from the SELECT on tblCrossTab the
            ' INSERT command that Update needs.
            cbCrosstab = New OleDbCommandBuilder(daCrossTab)

            objConnCrossTab.Open()

            ''create new DataTable
            dtCrossTab = New DataTable
            ' Filling loads the existing rows too. They stay Unchanged, so Update later sends only
            ' the rows added in the loop, and the filled table supplies the Access column names
            ' and types that the field names below must match.
            dtCrossTab.TableName = "DataFromAccess"

            ''populate the dataTable
            daCrossTab.Fill(dtCrossTab)

            ' This count is both the width of one cell group and the Step of the column loop.
            ' Example: a data range 6 columns wide with 2 pivot fields gives n = 0, 2, 4. Each
            ' Excel data row then yields three Access rows, built from cells 0–1, 2–3 and 4–5.
            lngPivotDataFieldCount = Me.aPivotDataFieldList.Count

            ''---initialized the value
            k = 0

            strCurrentCellText = ""
            strFieldName = ""

            For m = 0 To lngCellDataTableRowCount - 1
                For n = 0 To lngCellDataTableColumnCount - 1 Step lngPivotDataFieldCount

                    ''''''''''create the DataRow object for populate into the datatable
                    NewRow_RearrangeData = dtCrossTab.NewRow()

                    ''''''''''''''''''''''''''''''''''''''
                    ''Start to insert into Pivot Data Field

                    For o = 0 To lngPivotDataFieldCount - 1

                        ' Pivot field o takes the cell at offset o inside the current group, so
                        ' the list order must match the order of the cells within each group.
                        strFieldName = Me.aPivotDataFieldList(o).FieldName.ToString

                        ' Blank cells are skipped, so that column of the new row keeps what NewRow
                        ' gave it: the column default or DBNull. For a string cell, the Len test
                        ' also drops empty text.
                        If dtCellData.Rows(m)(n + o) IsNot DBNull.Value Then
                            If Len(dtCellData.Rows(m)(n + o)) > 0 Then

                                strCurrentCellText = dtCellData.Rows(m)(n + o).ToString

                                ''Imputing Data from Excel to Access Table
                                ''Scan every column in turn for data appending
                                ''----------------------------------------------------
                                If Me.aPivotDataFieldList(o).FieldDataFormat = "DATETIME" Then
                                    ' A DATETIME value that ConvertToDateTime cannot read is left
                                    ' out of the row instead of failing the import.
                                    ' varDateTimeValue is shared by all cells, but it is only read
                                    ' after a successful conversion.
                                    If ConvertToDateTime(strCurrentCellText, varDateTimeValue) = True Then
                                        NewRow_RearrangeData(strFieldName) = varDateTimeValue
                                    End If
                                Else
                                    ' Every field not marked DATETIME, including DOUBLE ones, is
                                    ' given the cell text. The DataRow converts it to the Access
                                    ' column's type and throws when it cannot, which ends the
                                    ' whole import in the Catch block.
                                    NewRow_RearrangeData(strFieldName) = strCurrentCellText
                                End If
                            End If
                        End If
                    Next
                    ''''''''''''''''''''''''''''''''''''''
                    ''Start to insert into Column Field

                    For p = 0 To lngColumnDataTableColumnCount - 1

                        ' Column field p reads column p of row m in the column-header range, so
                        ' every group cut from data row m carries the same column-header values.
                        strFieldName = Me.aColumnFieldList(p).FieldName.ToString

                        If dtColumnField.Rows(m)(p) IsNot DBNull.Value Then
                            If Len(dtColumnField.Rows(m)(p)) > 0 Then

                                strCurrentCellText = dtColumnField.Rows(m)(p).ToString

                                ''Imputing Data from Excel to Access Table
                                ''Scan every column in turn for data appending
                                ''----------------------------------------------------
                                If Me.aColumnFieldList(p).FieldDataFormat = "DATETIME" Then
                                    If ConvertToDateTime(strCurrentCellText, varDateTimeValue) = True Then
                                        NewRow_RearrangeData(strFieldName) = varDateTimeValue
                                    End If
                                Else
                                    NewRow_RearrangeData(strFieldName) = strCurrentCellText
                                End If

                            End If
                        End If
                    Next
                    '''''''''''''''''''''''''''''''''''''''''''
                    ''Start to insert into Row Field

                    For l = 0 To lngRowDataTableRowCount - 1

                        ' Row field l reads row l of the row-header range at column n, the group's
                        ' first cell index, so row headers sit above the first cell of each group.
                        ' Example: with 2 pivot fields, the group starting at data column 4 takes
                        ' its row values from column 4 of each header row.
                        strFieldName = Me.aRowFieldList(l).FieldName.ToString

                        If dtRowField.Rows(l)(n) IsNot DBNull.Value Then
                            If Len(dtRowField.Rows(l)(n)) > 0 Then

                                strCurrentCellText = dtRowField.Rows(l)(n).ToString

                                ''Imputing Data from Excel to Access Table
                                ''Scan every column in turn for data appending
                                ''-----------------------------------------------------------

                                If Me.aRowFieldList(l).FieldDataFormat = "DATETIME" Then
                                    If ConvertToDateTime(strCurrentCellText, varDateTimeValue) = True Then
                                        NewRow_RearrangeData(strFieldName) = varDateTimeValue
                                    End If
                                Else
                                    NewRow_RearrangeData(strFieldName) = strCurrentCellText
                                End If

                            End If
                        End If
                    Next

                    ' The row is only added to dtCrossTab here; nothing reaches Access until the
                    ' Update after both loops.
                    dtCrossTab.Rows.Add(NewRow_RearrangeData)
                Next
            Next

            ' One Update sends every added row as an INSERT. Any exception raised while the rows
            ' are built happens before this line, so such a failure writes nothing to tblCrossTab.
            daCrossTab.Update(dtCrossTab)

            objConnCrossTab.Close()

            ''Successfully exporting excel data into access table
            RearrangeDataRowAndAppendToAccessTable = True

        Catch ex As Exception
            ' The Visual Basic runtime fills Err.Number and Err.Description from the caught
            ' exception; they give the message box its text and its title.
            Dim ErrorNumber As Integer
            ErrorNumber = Err.Number
            MessageBox.Show(Err.Description, ("Error: " & ErrorNumber.ToString), MessageBoxButtons.OK, MessageBoxIcon.Error)
            If objConnCrossTab IsNot Nothing Then objConnCrossTab.Close()
            ''Failed exporting excel data to access table
            RearrangeDataRowAndAppendToAccessTable = False
        End Try
    End Function
#End Region

#Region "Separate to Check TextBox"
    ''' <summary>
    ''' Returns True and sets datReturnDate when the text is a date string, read by CDate under the
    ''' current culture, or a number, read as an OLE Automation date: whole part in days, fraction
    ''' as time of day. Example: '2.25' is not a date string, so it becomes 06:00 two days after the
    ''' OLE Automation base day. Text that is neither makes CDbl throw, and so does a number outside
    ''' the supported date range. Either way the result is False and datReturnDate keeps its old
    ''' value.
    ''' </summary>
    Private Function ConvertToDateTime(ByVal strGivenText As String, ByRef datReturnDate As DateTime) As Boolean
        Try
            If IsDate(strGivenText) = True Then
                datReturnDate = CDate(strGivenText)
                ConvertToDateTime = True
            Else
                datReturnDate = DateTime.FromOADate(CDbl(strGivenText))
                ConvertToDateTime = True
            End If
        Catch ex As Exception
            ConvertToDateTime = False
        End Try
    End Function
#End Region

#Region "Automatically Set Range"

    ''' <summary>
    ''' Editing R2 removes any range error shown beside it; SetR2 relies on this and sets its own
    ''' error only after writing the text.
    ''' </summary>
    Private Sub txtR2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtR2.TextChanged
        ErrorProvider1.SetError(txtR2, "")
    End Sub

    ''' <summary>
    ''' Editing C2 removes any range error shown beside it.
    ''' </summary>
    Private Sub txtC2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtC2.TextChanged
        ErrorProvider1.SetError(txtC2, "")
    End Sub

    ''' <summary>
    ''' Editing D2 removes any range error shown beside it.
    ''' </summary>
    Private Sub txtD2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtD2.TextChanged
        ErrorProvider1.SetError(txtD2, "")
    End Sub

#Region "Column"
    ''' <summary>
    ''' Passes True so the C2 end address follows the new column count.
    ''' </summary>
    Private Sub btnAddColumn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddColumn.Click
        Call Me.AddColumnField(True)
    End Sub

    ''' <summary>
    ''' The fixed pair cNew_Field_Name2/cNew_DataType2 is the first field: while both are disabled,
    ''' a call only enables them. After that, each call appends a name box and a type combo in the
    ''' last column and moves the trailing spacer one column right. The new controls are named after
    ''' their column index. Example: at ColumnCount 4 they become cNew_Field_Name3 and
    ''' cNew_DataType3 in column 3, the names DeleteColumnField later searches for.
    ''' </summary>
    Private Sub AddColumnField(ByVal blnGivenReset_C2 As Boolean)
        Dim lngColumnCount As Integer
        Dim strPivotDataTypeName As String
        Dim strPivotFieldName As String

        Dim newDataTypeCombobox As ComboBox
        Dim newFieldNameTextbox As TextBox

        Try

            lngColumnCount = Me.tlpColumn.ColumnCount

            ''Add column field name
            If Me.cNew_Field_Name2.Enabled = False AndAlso Me.cNew_DataType2.Enabled = False Then

                ''enable the first datatype and field
                Me.cNew_Field_Name2.Enabled = True
                Me.cNew_DataType2.Enabled = True

                ' setColumn passes False, because it calls this method to match a C2 the user
                ' already typed, and that text must not be rewritten.
                If blnGivenReset_C2 = True Then
                    ''set the range c2
                    Call Me.SetC2(1)
                End If

                Exit Sub
            Else
            End If

            ''------------------------------------------------------Start to insert column Field------------------------------------------------
            strPivotFieldName = ("cNew_Field_Name" & (lngColumnCount - 1))
            strPivotDataTypeName = ("cNew_DataType" & (lngColumnCount - 1))

            newFieldNameTextbox = New TextBox With {
                .Name = strPivotFieldName,
                .Text = strPivotFieldName,
                .Dock = System.Windows.Forms.DockStyle.Fill,
                .AllowDrop = True
            }
            ' Controls created at run time get no designer Handles clause, so the shared
            ' AllTextBox drag handlers are attached here.
            AddHandler newFieldNameTextbox.DragDrop, AddressOf AllTextBox_DragDrop
            AddHandler newFieldNameTextbox.DragEnter, AddressOf AllTextBox_DragEnter


            newDataTypeCombobox = New ComboBox With {
                .Name = strPivotDataTypeName,
                .Dock = System.Windows.Forms.DockStyle.Fill,
                .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList,
                .FlatStyle = System.Windows.Forms.FlatStyle.System,
                .FormattingEnabled = True
            }
            ' DropDownList limits the type to these three entries, and no entry is selected until
            ' the user picks one.
            newDataTypeCombobox.Items.AddRange(New Object() {"Text", "DOUBLE", "DATETIME"})

            ' Suspend Layout
            Me.tlpColumn.SuspendLayout()

            ''Remove the size type in tlp
            Me.tlpColumn.ColumnStyles.RemoveAt(lngColumnCount - 1)

            ' Add a column
            Me.tlpColumn.ColumnCount = lngColumnCount + 1

            ' Add column styles for the new column and the spacer column
            Me.tlpColumn.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50.0F))
            ' The panel keeps one style per column: the old spacer style was removed, the new
            ' field column gets 50 percent, and a fresh 10-pixel spacer comes last. Example:
            ' ColumnCount 4 with 4 styles → remove style 3, ColumnCount 5, add two → 5 styles,
            ' with the field in column 3 and the spacer in column 4.
            Me.tlpColumn.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 10.0F))

            ' Add the field name textbox and datatype combobox to the TableLayout.
            Me.tlpColumn.Controls.Add(newFieldNameTextbox, (lngColumnCount - 1), 1)
            ' In every field column, row 1 holds the field name and row 2 the data type.
            Me.tlpColumn.Controls.Add(newDataTypeCombobox, (lngColumnCount - 1), 2)

            ''Set the new range c2
            If blnGivenReset_C2 = True Then
                ' SetC2 runs after ColumnCount was raised, so it works from the new count.
                Call Me.SetC2(1)
            End If

            Me.tlpColumn.ResumeLayout()

        Catch ex As Exception
            Dim ErrorNumber As Integer
            ErrorNumber = Err.Number
            MessageBox.Show(Err.Description, ("Error: " & ErrorNumber.ToString), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#Region "Auto Adjust Number of Column"
    ''Auto Amend txtC2 & tlpColumn = According to the txtC1
    Private Sub SetC2(ByVal intGivenOffsetValue As Integer)
        ' Rewrites txtC2 so the range from C1 spans as many columns as the panel holds fields.
        ' Target column = position of C1 + ColumnCount - 2 - offset, and C2 keeps its own row
        ' number. Callers pass 1 after an add, or after a delete that leaves the first field
        ' enabled, and 2 after the first field is disabled at ColumnCount 4. Example: ColumnCount
        ' 5 with offset 1 gives C1's position + 2, a three-column range; ColumnCount 4 with offset
        ' 2 gives C1's own position, one column.
        Dim strC1, strC2, strNorC1, strNorC2 As String
        Dim lngC1ColumnPosition As Integer
        Dim lngC1RowPosition As Integer, lngC2RowPosition As Integer

        Try

            strC1 = Me.txtC1.Text
            strC2 = Me.txtC2.Text

            strNorC1 = ""
            strNorC2 = ""

            lngC1RowPosition = 0
            lngC2RowPosition = 0
            lngC1ColumnPosition = 0

            ' Nothing changes unless C1 reads as a range. An empty C2 passes this check but leaves
            ' its row at 0, which leads to the error below, since the new address takes its row
            ' from C2.
            If InterpretExcelRange(strC1, strNorC1, lngC1RowPosition) = True Then
                If Len(strC2) = 0 OrElse InterpretExcelRange(strC2, strNorC2, lngC2RowPosition) = True Then

                    lngC1ColumnPosition = GetExcelPosition(strNorC1) + tlpColumn.ColumnCount - 2 - intGivenOffsetValue

                    '' if do not set a correct range for c2
                    If lngC2RowPosition = 0 Then
                        ErrorProvider1.SetError(txtC2, "Please set column data range properly.")
                    Else
                        ' The new address joins the column label that aExcelAbsolutePosition holds
                        ' at the target position with C2's existing row number.
                        strC2 = (aExcelAbsolutePosition(lngC1ColumnPosition)) & lngC2RowPosition
                    End If

                End If

                ''set the new range c2
                Me.txtC2.Text = strC2

            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Works the other way from SetC2: it reads the range typed in C1 and C2 and adds or deletes
    ''' column fields until their count equals that range's width. Unreadable, incomplete or
    ''' reversed ranges leave the panel as it is. Add and delete get False so the user's C2 text is
    ''' kept.
    ''' </summary>
    Private Sub setColumn()
        Dim strC1, strC2, strNorC1, strNorC2 As String
        Dim lngC1RowPosition As Integer
        Dim lngC2RowPosition As Integer
        Dim lngCurrentColumnNumber As Integer
        Dim NewColumnNumber As Integer, k As Integer

        Try

            strC1 = Me.txtC1.Text
            strC2 = Me.txtC2.Text

            strNorC1 = ""
            strNorC2 = ""

            lngC1RowPosition = 0
            lngC2RowPosition = 0

            If InterpretExcelRange(strC1, strNorC1, lngC1RowPosition) = False Then : Exit Sub : End If
            If InterpretExcelRange(strC2, strNorC2, lngC2RowPosition) = False Then : Exit Sub : End If

            If Len(strNorC1) = 0 Then : Exit Sub : End If
            If Len(strNorC2) = 0 Then : Exit Sub : End If
            If lngC1RowPosition = 0 Then : Exit Sub : End If
            If lngC2RowPosition = 0 Then : Exit Sub : End If

            ' Example: if C1 and C2 resolve to positions 2 and 4, three fields are wanted; equal
            ' positions want one.
            NewColumnNumber = GetExcelPosition(strNorC2) - GetExcelPosition(strNorC1) + 1

            ''If didn't select a correct range then don't change or remove
            If NewColumnNumber <= 0 Then : Exit Sub : End If

            ' The current count depends on whether the first fixed field is enabled. At
            ' ColumnCount 4 it counts 2 when enabled and 1 when disabled, so the first
            ' AddColumnField call, which only enables it, still raises the count by one.
            If Me.cNew_Field_Name2.Enabled = True Then
                lngCurrentColumnNumber = Me.tlpColumn.ColumnCount - 2
            Else
                lngCurrentColumnNumber = Me.tlpColumn.ColumnCount - 3
            End If

            If NewColumnNumber > lngCurrentColumnNumber Then
                For k = 1 To NewColumnNumber - lngCurrentColumnNumber
                    AddColumnField(False)
                Next
            End If

            If NewColumnNumber < lngCurrentColumnNumber Then
                For k = 1 To lngCurrentColumnNumber - NewColumnNumber
                    DeleteColumnField(False)
                Next
            End If

        Catch ex As Exception
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Passes True so C2 shrinks with the removed column.
    ''' </summary>
    Private Sub btnDeleteColumn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteColumn.Click
        Call Me.DeleteColumnField(True)
    End Sub

    ''' <summary>
    ''' Mirrors AddColumnField. At ColumnCount 4 only the fixed first field is left, so it is
    ''' disabled instead of removed; below 4 nothing happens. Above 4, the last field column, index
    ''' ColumnCount - 2, loses its two controls, its style and the column itself, so the spacer
    ''' style becomes the last style again.
    ''' </summary>
    Private Sub DeleteColumnField(ByVal blnGivenReset_C2 As Boolean)
        Dim lngColumnCount As Integer
        Dim intCounter As Integer
        Dim strPivotFieldName As String
        Dim strPivotDataTypeName As String

        Try

            lngColumnCount = Me.tlpColumn.ColumnCount

            If lngColumnCount = 4 Then

                Me.cNew_Field_Name2.Enabled = False
                Me.cNew_DataType2.Enabled = False

                If blnGivenReset_C2 = True Then
                    ' Offset 2 here because ColumnCount stays 4 while one fewer field is counted.
                    Call Me.SetC2(2)
                End If

                Exit Sub

            ElseIf lngColumnCount > 4 Then

                ''------------------------------------------------------------------------------register of every control name-------------------------------------
                strPivotFieldName = ("cNew_Field_Name" & (lngColumnCount - 2))
                strPivotDataTypeName = ("cNew_DataType" & (lngColumnCount - 2))

                ' Suspend Layout
                Me.tlpColumn.SuspendLayout()

                ''delete the controll in that column
                For intCounter = (Me.tlpColumn.Controls.Count - 1) To 0 Step -1
                    ' The loop runs backwards, so removing a control does not shift the indexes
                    ' still to be visited. Matching works only through the names AddColumnField
                    ' gave the controls.
                    Select Case True

                        Case (Me.tlpColumn.Controls.Item(intCounter).Name.ToString = strPivotFieldName)
                            Me.tlpColumn.Controls.Remove(Me.tlpColumn.Controls.Item(intCounter))
                        Case (Me.tlpColumn.Controls.Item(intCounter).Name.ToString = strPivotDataTypeName)
                            Me.tlpColumn.Controls.Remove(Me.tlpColumn.Controls.Item(intCounter))
                    End Select
                Next

                ''Remove the size type in tlp
                Me.tlpColumn.ColumnStyles.RemoveAt(lngColumnCount - 2)
                ' Example: at ColumnCount 6, cNew_Field_Name4 and cNew_DataType4 in column 4 are
                ' removed along with style 4, and the count becomes 5.
                Me.tlpColumn.ColumnCount = lngColumnCount - 1

                ''set the new range c2
                If blnGivenReset_C2 = True Then
                    Call Me.SetC2(1)
                End If

                ' Resume Layout
                Me.tlpColumn.ResumeLayout()

            End If

        Catch ex As Exception
            Dim ErrorNumber As Integer
            ErrorNumber = Err.Number
            MessageBox.Show(Err.Description, ("Error: " & ErrorNumber.ToString), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#End Region

#Region "Row"
    ''' <summary>
    ''' Passes True so the R2 end address follows the new row count.
    ''' </summary>
    Private Sub btnAddRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddRow.Click
        Call Me.AddRowField(True)
    End Sub

    ''' <summary>
    ''' Uses the same scheme as AddColumnField, turned on its side. The fixed pair
    ''' rNew_Field_Name2/rNew_DataType2 is enabled first. After that, each call places a name box in
    ''' column 1 and a type combo in column 2 of row RowCount - 1, names both after that row index,
    ''' and moves the trailing spacer row down.
    ''' </summary>
    Private Sub AddRowField(ByVal blnGivenReset_R2 As Boolean)
        Dim lngRowCount As Integer
        Dim strPivotDataTypeName As String
        Dim strPivotFieldName As String

        Dim newDataTypeCombobox As ComboBox
        Dim newFieldNameTextbox As TextBox

        Try

            lngRowCount = Me.tlpRow.RowCount

            ''Add row field name
            If Me.rNew_Field_Name2.Enabled = False AndAlso Me.rNew_DataType2.Enabled = False Then

                ''enable the first datatype and field
                Me.rNew_Field_Name2.Enabled = True
                Me.rNew_DataType2.Enabled = True

                If blnGivenReset_R2 = True Then
                    ''set the range r2
                    Call Me.SetR2(1)
                End If

                Exit Sub
            Else
            End If

            ''------------------------------------------------------Start to insert row Field------------------------------------------------
            strPivotFieldName = ("rNew_Field_Name" & (lngRowCount - 1))
            strPivotDataTypeName = ("rNew_DataType" & (lngRowCount - 1))

            ''-----------------------------------------------declare the Pivot name Textbox and DataType Combobox ---------------------------------------
            newFieldNameTextbox = New TextBox With {
                .Name = strPivotFieldName,
                .Text = strPivotFieldName,
                .Dock = System.Windows.Forms.DockStyle.Fill,
                .AllowDrop = True
            }
            AddHandler newFieldNameTextbox.DragDrop, AddressOf AllTextBox_DragDrop
            AddHandler newFieldNameTextbox.DragEnter, AddressOf AllTextBox_DragEnter

            newDataTypeCombobox = New ComboBox With {
                .Name = strPivotDataTypeName,
                .Dock = System.Windows.Forms.DockStyle.Fill,
                .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList,
                .FlatStyle = System.Windows.Forms.FlatStyle.System,
                .FormattingEnabled = True
            }
            newDataTypeCombobox.Items.AddRange(New Object() {"Text", "DOUBLE", "DATETIME"})

            ' Suspend Layout
            Me.tlpRow.SuspendLayout()

            ''Remove the size type in tlp
            Me.tlpRow.RowStyles.RemoveAt(lngRowCount - 1)

            ' Add a row
            Me.tlpRow.RowCount = lngRowCount + 1

            ' Add row styles to keep an absolute height for each row
            Me.tlpRow.RowStyles.Add(New RowStyle(SizeType.Absolute, 28.0F))
            ' The style at RowCount - 1 was removed first, so the panel keeps one style per row.
            ' Each field row is a fixed 28 pixels high, and the new last row is a 10-pixel spacer.
            Me.tlpRow.RowStyles.Add(New RowStyle(SizeType.Absolute, 10.0F))

            ' Add the field name textbox and datatype combobox to the TableLayout.
            Me.tlpRow.Controls.Add(newFieldNameTextbox, 1, (lngRowCount - 1))
            Me.tlpRow.Controls.Add(newDataTypeCombobox, 2, (lngRowCount - 1))

            ' SetR2 runs after RowCount was raised, so it works from the new count.
            If blnGivenReset_R2 = True Then
                ''set the range r2
                Call Me.SetR2(1)
            End If

            ' Resume Layout
            Me.tlpRow.ResumeLayout()

        Catch ex As Exception
            Dim ErrorNumber As Integer
            ErrorNumber = Err.Number
            MessageBox.Show(Err.Description, ("Error: " & ErrorNumber.ToString), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#Region "Auto Adjust Number of Row"
    ''Auto Amend txtr2 & tlpRow = According to the txtr1
    Private Sub SetR2(ByVal intGivenOffsetValue As Integer)
        ' Rewrites the row number in txtR2 so R1 to R2 spans as many rows as tlpRow holds fields.
        ' New row = number in R1 + RowCount - 2 - offset, with the same offsets as SetC2. Only the
        ' numeric part of R2 is swapped, so its column letters stay; an empty R2 gets the bare
        ' number.
        Dim strR1, strR2 As String
        Dim strNorR1, strNorR2 As String
        Dim lngR2RowPosition As Integer

        Try
            strR1 = Me.txtR1.Text
            strR2 = Me.txtR2.Text
            strNorR1 = ""
            strNorR2 = ""
            lngR2RowPosition = 0

            If ExtractNumericalValueFromTextString(strR1, strNorR1) = True Then
                ''set the new range r2
                If Len(strR2) = 0 OrElse ExtractNumericalValueFromTextString(strR2, strNorR2) = True Then
                    ' Example: if the numbers read from R1 and R2 are 3 and 4, then RowCount 5
                    ' with offset 1 gives 3 + 5 - 2 - 1 = 5, and 'A4' becomes 'A5'.
                    lngR2RowPosition = CInt(strNorR1) + Me.tlpRow.RowCount - 2 - intGivenOffsetValue

                    If Len(strR2) = 0 Then
                        strR2 = CStr(lngR2RowPosition)
                    Else
                        ' Replace swaps every occurrence of the old number text in R2, not only
                        ' the row part.
                        strR2 = strR2.Replace(strNorR2, CStr(lngR2RowPosition))
                    End If

                End If
                Me.txtR2.Text = strR2

                ''-----------------------------------------------------------------------------
                ''Don't press the key like enter or tab to avoid retrigger the textchanged event
                ''-----------------------------------------------------------------------------

                If strR2 = CStr(lngR2RowPosition) Then
                    ' The error must be set after txtR2.Text is written, because a changed text
                    ' raises txtR2_TextChanged, which clears it. It is set when the new row number
                    ' is the whole text, so R2 holds nothing besides it.
                    ErrorProvider1.SetError(txtR2, "Please set row data range properly.")
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Works the other way from SetR2: it adds or deletes row fields until their count equals the
    ''' number of rows from R1 to R2 inclusive. Unreadable, incomplete or reversed ranges change
    ''' nothing. Example: R1 in row 3 and R2 in row 7 want five fields. Add and delete get False so
    ''' the user's R2 text is kept.
    ''' </summary>
    Private Sub setRow()
        Dim strR1, strR2, strNorR1, strNorR2 As String
        Dim lngR1RowPosition, lngR2RowPosition, lngCurrentRowNumber As Integer
        Dim NewRowNumber As Integer, k As Integer

        Try

            strR1 = Me.txtR1.Text
            strR2 = Me.txtR2.Text

            strNorR1 = ""
            strNorR2 = ""

            lngR1RowPosition = 0
            lngR2RowPosition = 0

            If InterpretExcelRange(strR1, strNorR1, lngR1RowPosition) = False Then : Exit Sub : End If
            If InterpretExcelRange(strR2, strNorR2, lngR2RowPosition) = False Then : Exit Sub : End If

            If Len(strNorR1) = 0 Then : Exit Sub : End If
            If Len(strNorR2) = 0 Then : Exit Sub : End If
            If lngR1RowPosition = 0 Then : Exit Sub : End If
            If lngR2RowPosition = 0 Then : Exit Sub : End If

            NewRowNumber = (lngR2RowPosition - lngR1RowPosition) + 1

            ''If didn't select a correct range then don't change or remove
            If NewRowNumber <= 0 Then : Exit Sub : End If

            ' Same counting as setColumn: the fixed first field counts only while enabled.
            If Me.rNew_Field_Name2.Enabled = True Then
                lngCurrentRowNumber = Me.tlpRow.RowCount - 2
            Else
                lngCurrentRowNumber = Me.tlpRow.RowCount - 3
            End If

            If NewRowNumber > lngCurrentRowNumber Then
                For k = 1 To (NewRowNumber - lngCurrentRowNumber)
                    AddRowField(False)
                Next
            End If
            If NewRowNumber < lngCurrentRowNumber Then
                For k = 1 To lngCurrentRowNumber - NewRowNumber
                    DeleteRowField(False)
                Next
            End If

        Catch ex As Exception
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Passes True so R2 shrinks with the removed row.
    ''' </summary>
    Private Sub btnDeleteRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteRow.Click
        Call Me.DeleteRowField(True)
    End Sub

    ''' <summary>
    ''' Mirrors AddRowField. At RowCount 4 only the fixed first field is left, so it is disabled
    ''' instead of removed; below 4 nothing happens. Above 4, the last field row, index RowCount -
    ''' 2, loses its two controls, its style and the row itself.
    ''' </summary>
    Private Sub DeleteRowField(ByVal blnGivenReset_R2 As Boolean)
        Dim lngRowCount As Integer
        Dim intCounter As Integer
        Dim strPivotFieldName As String
        Dim strPivotDataTypeName As String

        Try

            lngRowCount = Me.tlpRow.RowCount

            If lngRowCount = 4 Then

                Me.rNew_Field_Name2.Enabled = False
                Me.rNew_DataType2.Enabled = False

                If blnGivenReset_R2 = True Then
                    ' Offset 2 here because RowCount stays 4 while one fewer field is counted.
                    Call Me.SetR2(2)
                End If

                Exit Sub

            ElseIf lngRowCount > 4 Then

                ''------------------------------------------------------------------------------register of every control name-------------------------------------
                strPivotFieldName = ("rNew_Field_Name" & (lngRowCount - 2))
                strPivotDataTypeName = ("rNew_DataType" & (lngRowCount - 2))

                ' Suspend Layout
                Me.tlpRow.SuspendLayout()

                ''delete the controll in that row
                For intCounter = (Me.tlpRow.Controls.Count - 1) To 0 Step -1
                    ' Runs backwards so removals do not shift the indexes still to be visited;
                    ' matching works only through the names AddRowField gave.
                    Select Case True

                        Case (Me.tlpRow.Controls.Item(intCounter).Name.ToString = strPivotFieldName)
                            Me.tlpRow.Controls.Remove(Me.tlpRow.Controls.Item(intCounter))
                        Case (Me.tlpRow.Controls.Item(intCounter).Name.ToString = strPivotDataTypeName)
                            Me.tlpRow.Controls.Remove(Me.tlpRow.Controls.Item(intCounter))
                    End Select
                Next

                ''Remove the size type in tlp
                Me.tlpRow.RowStyles.RemoveAt(lngRowCount - 2)
                ' Example: at RowCount 6, rNew_Field_Name4 and rNew_DataType4 in row 4 are removed
                ' along with style 4, and the count becomes 5.
                Me.tlpRow.RowCount = lngRowCount - 1

                ''set the new range r2
                If blnGivenReset_R2 = True Then
                    Call Me.SetR2(1)
                End If

                ' Resume Layout
                Me.tlpRow.ResumeLayout()

            End If

        Catch ex As Exception
            Dim ErrorNumber As Integer
            ErrorNumber = Err.Number
            MessageBox.Show(Err.Description, ("Error: " & ErrorNumber.ToString), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#End Region

#Region "Pivot Data Field"
    Private Sub btnAddPivot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddPivot.Click
        Call Me.AddPivotField()
    End Sub

    ''' <summary>
    ''' Same panel scheme as AddColumnField, applied to the data-value fields in tlpPivot. No range
    ''' text is tied to this panel, so no end address is rewritten afterwards.
    ''' </summary>
    Private Sub AddPivotField()
        Dim lngPivotCount As Integer
        Dim strPivotDataTypeName As String
        Dim strPivotFieldName As String

        Dim newDataTypeCombobox As ComboBox
        Dim newFieldNameTextbox As TextBox
        Try

            lngPivotCount = Me.tlpPivot.ColumnCount

            ''Add pivot field name
            If Me.pNew_Field_Name2.Enabled = False AndAlso Me.pNew_DataType2.Enabled = False Then

                ''enable the first datatype and field
                Me.pNew_Field_Name2.Enabled = True
                Me.pNew_DataType2.Enabled = True
                Exit Sub
            Else
            End If

            ''------------------------------------------------------Start to insert pivot Data Field------------------------------------------------
            strPivotFieldName = "pNew_Field_Name" & (lngPivotCount - 1)
            strPivotDataTypeName = "pNew_DataType" & (lngPivotCount - 1)

            ''-----------------------------------------------declare the Pivot name Textbox and DataType Combobox ---------------------------------------

            newFieldNameTextbox = New TextBox With {
                .Name = strPivotFieldName,
                .Text = strPivotFieldName,
                .Dock = System.Windows.Forms.DockStyle.Fill,
                .AllowDrop = True
            }
            AddHandler newFieldNameTextbox.DragDrop, AddressOf AllTextBox_DragDrop
            AddHandler newFieldNameTextbox.DragEnter, AddressOf AllTextBox_DragEnter


            newDataTypeCombobox = New ComboBox With {
                .Name = strPivotDataTypeName,
                .Dock = System.Windows.Forms.DockStyle.Fill,
                .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList,
                .FlatStyle = System.Windows.Forms.FlatStyle.System,
                .FormattingEnabled = True
            }
            newDataTypeCombobox.Items.AddRange(New Object() {"Text", "DOUBLE", "DATETIME"})

            ' Suspend Layout
            Me.tlpPivot.SuspendLayout()

            ''Remove the size type in tlp
            Me.tlpPivot.ColumnStyles.RemoveAt(lngPivotCount - 1)

            ' Add a column
            Me.tlpPivot.ColumnCount = lngPivotCount + 1

            ' Add column styles for the new column and the spacer column
            Me.tlpPivot.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50.0F))
            ' One style per column: the old spacer style was removed, the new field column gets 50
            ' percent, and a fresh 10-pixel spacer comes last.
            Me.tlpPivot.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 10.0F))

            ' Add the field name textbox and datatype combobox to the TableLayout.
            Me.tlpPivot.Controls.Add(newFieldNameTextbox, (lngPivotCount - 1), 1)
            Me.tlpPivot.Controls.Add(newDataTypeCombobox, (lngPivotCount - 1), 2)

            ' Resume Layout
            Me.tlpPivot.ResumeLayout()

        Catch ex As Exception
            Dim ErrorNumber As Integer
            ErrorNumber = Err.Number
            MessageBox.Show(Err.Description, ("Error: " & ErrorNumber.ToString), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnDeletePivot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeletePivot.Click
        Call Me.DeletePivotField()
    End Sub

    ''' <summary>
    ''' Mirrors AddPivotField. At ColumnCount 4 the fixed first field is disabled instead of
    ''' removed, and below 4 nothing happens. Above 4, the field column at ColumnCount - 2 loses its
    ''' controls, its style and the column.
    ''' </summary>
    Private Sub DeletePivotField()
        Dim lngPivotCount As Integer
        Dim intControlCounter As Integer
        Dim strPivotFieldName As String
        Dim strPivotDataTypeName As String

        Try

            lngPivotCount = Me.tlpPivot.ColumnCount

            If lngPivotCount = 4 Then

                Me.pNew_Field_Name2.Enabled = False
                Me.pNew_DataType2.Enabled = False

                Exit Sub

            ElseIf lngPivotCount > 4 Then

                ''------------------------------------------------------------------------------register of every control name-------------------------------------
                strPivotFieldName = ("pNew_Field_Name" & (lngPivotCount - 2))
                strPivotDataTypeName = ("pNew_DataType" & (lngPivotCount - 2))

                ' Suspend Layout
                Me.tlpPivot.SuspendLayout()

                ''delete the controll in that column
                For intControlCounter = (Me.tlpPivot.Controls.Count - 1) To 0 Step -1
                    ' Runs backwards so removals do not shift the indexes still to be visited;
                    ' matching works only through the names AddPivotField gave.
                    Select Case True

                        Case (Me.tlpPivot.Controls.Item(intControlCounter).Name.ToString = strPivotFieldName)
                            Me.tlpPivot.Controls.Remove(Me.tlpPivot.Controls.Item(intControlCounter))
                        Case (Me.tlpPivot.Controls.Item(intControlCounter).Name.ToString = strPivotDataTypeName)
                            Me.tlpPivot.Controls.Remove(Me.tlpPivot.Controls.Item(intControlCounter))
                    End Select
                Next
                ''Remove the size type in tlp
                Me.tlpPivot.ColumnStyles.RemoveAt(lngPivotCount - 2)
                Me.tlpPivot.ColumnCount = lngPivotCount - 1

                ' Resume Layout
                Me.tlpPivot.ResumeLayout()

            End If

        Catch ex As Exception
            Dim ErrorNumber As Integer
            ErrorNumber = Err.Number
            MessageBox.Show(Err.Description, ("Error: " & ErrorNumber.ToString), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#End Region
#End Region
#End Region

End Class
