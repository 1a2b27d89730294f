' Sets up a crosstab definition form, checks the user's layout, and saves the crosstab data into a
' new Access table. On load, the handler splits the stored column, row and pivot ranges into start
' and end text boxes and loads the field list. It also wires drag-and-drop into the six field-name
' boxes and adds enough row and column field slots to match the stored ranges. FinalCheck checks
' that the three ranges fit together and rebuilds the field lists from the layout panels.
' SaveDataAsGenericDBTable needs the combined list that FinalCheck fills: it builds the table from
' that list and then replaces the global to-do list with the new table.
Option Compare Text
Option Explicit On 

Imports System.IO
Imports Microsoft.Office.Interop
Imports System.Data.DataSet
Imports System.Data.OleDb
Imports System.Math
Imports System.Globalization.CultureInfo
Imports System.Collections
Imports EltaTix.clsEpiCrypto

Partial Public Class frmGenericCrossTab
   Inherits System.Windows.Forms.Form


   ''' <summary>
   ''' Any exception here ends the remaining setup with no message, so later steps such as adding
   ''' field slots can be skipped.
   ''' </summary>
   Private Sub frmGenericCrossTab_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

      Try

         ' Each stored range is split at its first ":" into a start cell and an end cell. If there
         ' is no ":", the whole range is used as both the start cell and the end cell.
         txtC1.Text = Split(SelectedRangeColumn, ":")(0)
         ' Worked example: for "B2:D2", Split gives "B2", InStr finds the colon at 3, and Mid$
         ' from 4 gives "D2".
         txtC2.Text = Mid$(SelectedRangeColumn, InStr(SelectedRangeColumn, ":") + 1)

         txtR1.Text = Split(SelectedRangeRow, ":")(0)
         txtR2.Text = Mid$(SelectedRangeRow, InStr(SelectedRangeRow, ":") + 1)

         txtD1.Text = Split(SelectedRangeData, ":")(0)
         txtD2.Text = Mid$(SelectedRangeData, InStr(SelectedRangeData, ":") + 1)

         ' The progress bar is hosted inside the status bar so SaveDataAsGenericDBTable can show
         ' it while the panel is switched to owner-draw; the panel is set back to plain text here.
         StatusBar1.Controls.Add(Me.ProgressBar1)
         stpMessage.Style = StatusBarPanelStyle.Text


         ' If the property file fails to load, the form stays open without the field list, the
         ' drag handlers or the extra field slots.
         If Not LoadUpPropertyFileSimple(AttributeTemplatePath) Then
            Exit Sub
         End If

         PopulateFieldsNameListBox()

         ' All six first and second field-name boxes for rows, columns and pivot data share one
         ' pair of drag handlers, so a dragged field can be dropped into any of them.
         AddHandler rNew_Field_Name1.DragDrop, AddressOf AllTextBox_DragDrop
         AddHandler rNew_Field_Name1.DragEnter, AddressOf AllTextBox_DragEnter

         AddHandler rNew_Field_Name2.DragDrop, AddressOf AllTextBox_DragDrop
         AddHandler rNew_Field_Name2.DragEnter, AddressOf AllTextBox_DragEnter

         AddHandler cNew_Field_Name1.DragDrop, AddressOf AllTextBox_DragDrop
         AddHandler cNew_Field_Name1.DragEnter, AddressOf AllTextBox_DragEnter

         AddHandler cNew_Field_Name2.DragDrop, AddressOf AllTextBox_DragDrop
         AddHandler cNew_Field_Name2.DragEnter, AddressOf AllTextBox_DragEnter

         AddHandler pNew_Field_Name1.DragDrop, AddressOf AllTextBox_DragDrop
         AddHandler pNew_Field_Name1.DragEnter, AddressOf AllTextBox_DragEnter

         AddHandler pNew_Field_Name2.DragDrop, AddressOf AllTextBox_DragDrop
         AddHandler pNew_Field_Name2.DragEnter, AddressOf AllTextBox_DragEnter

         ' Runs before this handler's GetExcelPosition calls in the column section below.
         InitilizeExcelPosition()

         Dim sR21 As String = ""
         Dim sR22 As String = ""
         Dim sCellR21 As String = ""
         Dim sCellR22 As String = ""
         Dim iR21 As Int32 = 0
         Dim iR22 As Int32 = 0

         Dim iTotalRow As Int32  = -1
         Dim k As Int32

         sR21 = txtR1.Text
         sR22 = txtR2.Text
         If Len(sR21) > 0 AndAlso Len(sR22) > 0 Then
            If InterpretExcelRange(sR21, sCellR21, iR21) Then
               If InterpretExcelRange(sR22, sCellR22, iR22) Then
                  ' The row count is the difference of the integer parts of the two ends. For
                  ' example, R1 "A5" and R2 "A8" give 8 - 5 = 3, so AddRowField(True) runs three
                  ' times. A range inside one row, or one whose end is above its start, adds
                  ' nothing.
                  iTotalRow = iR22 - iR21
                  If iTotalRow >= 1 Then
                     For k = 1 To iTotalRow          'We lay one initial row 
                        AddRowField(True)
                     Next

                  End If
               End If
            End If
         End If

         sR21 = txtC1.Text
         sR22 = txtC2.Text
         If Len(sR21) > 0 AndAlso Len(sR22) > 0 Then
            Dim iTotalColumn As Int32

            If InterpretExcelRange(sR21, sCellR21, iR21) Then
               If InterpretExcelRange(sR22, sCellR22, iR22) Then
                  ' The column count is the difference of the GetExcelPosition values of the two
                  ' string parts. For example, an end two columns right of the start gives two
                  ' AddColumnField(True) calls.
                  iTotalColumn = GetExcelPosition(sCellR22) - GetExcelPosition(sCellR21)
                  If iTotalColumn >= 1 Then
                     For k = 1 To iTotalColumn          'We lay one initial column 
                        AddColumnField(True)
                     Next
                  End If
               End If
            End If
         End If


      Catch ex As Exception
      End Try

   End Sub


   ''' <summary>
   ''' Returns True only when every check passes. Each failure shows a warning and returns False.
   ''' The field lists are cleared and refilled as the checks run, so a False result can leave them
   ''' partly filled.
   ''' </summary>
   Private Function FinalCheck() As Boolean
      Try


         ' The three empty-box checks run before any parsing, so an empty box gets its own message
         ' rather than the generic invalid-range one.
         If Len(txtC1.Text) = 0 OrElse Len(txtC2.Text) = 0 Then
            MessageBox.Show("Please set up the column area data properly.", EPI_ProductName_VT, _
                MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
         End If

         If Len(txtR1.Text) = 0 OrElse Len(txtR2.Text) = 0 Then
            MessageBox.Show("Please set up the row area data properly.", EPI_ProductName_VT, _
                MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
         End If


         If Len(txtD1.Text) = 0 OrElse Len(txtD2.Text) = 0 Then
            MessageBox.Show("Please set up the pivot data properly.", EPI_ProductName_VT, _
                MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
         End If

         'Input check
         'Check the row field and column field
         'The data area can not be overlapped by the row/column field area
         'Check if the row area and pivot data area overlapped in the columns
         'Check if the column area and pivot data area overlapped in that the column group number must the same
         'Check if the row area and pivot data area has the same start and end row
         'Check if the column area and pivot data area has the same start and end column
         'Check if the the data area and the column/row area has the same column when check columns 
         'Check if the the data area and the column/row area has the same row when check rows 

         Dim sRangeC As String = txtC1.Text
         Dim sRangeC2 As String = txtC2.Text

         Dim sRangeR As String = txtR1.Text
         Dim sRangeR2 As String = txtR2.Text

         Dim sRangeP As String = txtD1.Text
         Dim sRangeP2 As String = txtD2.Text

         Dim sC1 As String = "", sC2 As String = ""
         Dim sR1 As String = "", sR2 As String = ""
         Dim sP1 As String = "", sP2 As String = ""

         Dim iColumn1 As Int32 = 0, iColumn2 As Int32 = 0
         Dim iRow1 As Int32 = 0, iRow2 As Int32 = 0
         Dim iPColumn1 As Int32 = 0, iPColumn2 As Int32 = 0

         ' OrElse stops at the first range that fails to parse, so all six ends must parse before
         ' any position is compared.
         If Not InterpretExcelRange(sRangeC, sC1, iColumn1) OrElse _
             Not InterpretExcelRange(sRangeC2, sC2, iColumn2) OrElse _
             Not InterpretExcelRange(sRangeR, sR1, iRow1) OrElse _
             Not InterpretExcelRange(sRangeR2, sR2, iRow2) OrElse _
             Not InterpretExcelRange(sRangeP, sP1, iPColumn1) OrElse _
             Not InterpretExcelRange(sRangeP2, sP2, iPColumn2) Then

            MessageBox.Show("Please set up the data range properly." & vbCrLf & "Some data range are empty or invalid.", EPI_ProductName_VT, _
                MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
         End If


         ' The integer parts of each pair must be nonzero, and the end must not come before the
         ' start; the same rule is applied to the row pair and the pivot pair below.
         If iColumn1 = 0 OrElse iColumn2 = 0 OrElse iColumn2 < iColumn1 Then
            MessageBox.Show("Please set up the row area data properly." & vbCrLf & "Row area data has invalid rows.", EPI_ProductName_VT, _
                MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
         End If

         If iRow1 = 0 OrElse iRow2 = 0 OrElse iRow2 < iRow1 Then
            MessageBox.Show("Please set up the column area data properly." & vbCrLf & "Column area data has invalid rows.", EPI_ProductName_VT, _
                MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
         End If

         If iPColumn1 = 0 OrElse iPColumn2 = 0 OrElse iPColumn2 < iPColumn1 Then
            MessageBox.Show("Please set up the pivot data properly." & vbCrLf & "Pivot data has invalid rows.", EPI_ProductName_VT, _
                MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
         End If

         ' The column letters of each pair are compared through GetExcelPosition; the end column
         ' may equal the start column but not precede it.
         If Len(sR2) = 0 OrElse Len(sR1) = 0 OrElse GetExcelPosition(sR2) < GetExcelPosition(sR1) Then
            MessageBox.Show("Please set up the row area data properly." & vbCrLf & "Row area data has invalid columns.", EPI_ProductName_VT, _
               MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
         End If

         If Len(sC2) = 0 OrElse Len(sC1) = 0 OrElse GetExcelPosition(sC2) < GetExcelPosition(sC1) Then
            MessageBox.Show("Please set up the column area data properly." & vbCrLf & "Column area data has invalid columns.", EPI_ProductName_VT, _
               MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
         End If

         If Len(sP2) = 0 OrElse Len(sP1) = 0 OrElse GetExcelPosition(sP2) < GetExcelPosition(sP1) Then
            MessageBox.Show("Please set up the pivot data properly." & vbCrLf & "Pivot data has invalid columns.", EPI_ProductName_VT, _
               MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
         End If

         ' The column area must end strictly left of where the pivot data starts. A column area
         ' ending in column C fails against pivot data starting in C and passes against pivot data
         ' starting in D.
         If GetExcelPosition(sC2) >= GetExcelPosition(sP1) Then

            MessageBox.Show("Please set up the pivot data properly." & vbCrLf & "Pivot data is overlapped with column area data.", EPI_ProductName_VT, _
               MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
         End If

         ' The column area must span exactly the same rows as the pivot data, both start and end.
         If iColumn1 <> iPColumn1 OrElse iColumn2 <> iPColumn2 Then

            MessageBox.Show("Please set up the pivot data properly." & vbCrLf & "Pivot data and column area data has different rows.", EPI_ProductName_VT, _
               MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
         End If

         ' The row area must span exactly the same columns as the pivot data, both start and end.
         If GetExcelPosition(sR1) <> GetExcelPosition(sP1) OrElse _
                     GetExcelPosition(sR2) <> GetExcelPosition(sP2) Then

            MessageBox.Show("Please set up the pivot data properly." & vbCrLf & "Pivot data and row area data has different columns.", EPI_ProductName_VT, _
               MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
         End If

         ' The pivot data must start below the row area's last row. A row area ending at row 3
         ' fails against pivot data starting at row 3 and passes from row 4.
         If iPColumn1 <= iRow2 Then

            MessageBox.Show("Please set up the pivot data properly." & vbCrLf & "Pivot data is overlapped with row area data.", EPI_ProductName_VT, _
               MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
         End If

         Dim iTotalRows As Int32
         ' The slot count comes from the layout panel size: RowCount minus 2 when the second name
         ' box is enabled, otherwise minus 3. For example, a RowCount of 5 gives 3 or 2. The
         ' column and pivot counts below follow the same rule.
         If rNew_Field_Name2.Enabled Then
            iTotalRows = tlpRow.RowCount - 2
         Else
            iTotalRows = tlpRow.RowCount - 3
         End If

         Dim iTotalColumns As Int32
         If cNew_Field_Name2.Enabled Then
            iTotalColumns = tlpColumn.ColumnCount - 2
         Else
            iTotalColumns = tlpColumn.ColumnCount - 3
         End If


         Dim iTotalPColumns As Int32
         If pNew_Field_Name2.Enabled Then
            iTotalPColumns = tlpPivot.ColumnCount - 2
         Else
            iTotalPColumns = tlpPivot.ColumnCount - 3
         End If

         'The real check start here

         Dim sFieldNameRootString As String = ""
         Dim sDataTypeRootString As String = ""
         Dim sFieldName As String = ""
         Dim sFieldDataType As String = ""

         ' The combined list is filled in this order: column fields, row fields, pivot fields,
         ' then the three range entries.
         aAllCrosstabDataFieldList.Clear()

         '******************************
         'Check Column data
         '******************************

         Dim iFoundColumnFields As Int32 = 0
         Dim j As Int32
         Dim iFoundIndex As Int32
         Dim iDataTypeIndex As Int32
         Dim combobox1 As ComboBox
         Dim z As Int32

         aColumnFieldList.Clear()

         'Check the name and field data type combo box for column Field
         For j = 0 To iTotalColumns - 1
            ' Slot names are numbered from 1, so j = 0 looks for cNew_Field_Name1 and
            ' cNew_DataType1. The match ignores case and skips disabled controls. If no enabled
            ' match exists, the index from the previous slot, or 0 for the first slot, is read;
            ' only the count check after the loop catches the shortfall.
            sFieldNameRootString = "cNew_Field_Name" & (j + 1)
            sDataTypeRootString = "cNew_DataType" & (j + 1)

            For z = 0 To tlpColumn.Controls.Count - 1
               If tlpColumn.Controls(z).Name.ToUpper() = sFieldNameRootString.ToUpper() AndAlso _
                   tlpColumn.Controls(z).Enabled Then
                  iFoundColumnFields += 1
                  iFoundIndex = z
               End If

               If tlpColumn.Controls(z).Name.ToUpper() = sDataTypeRootString.ToUpper() AndAlso _
                   tlpColumn.Controls(z).Enabled Then
                  iDataTypeIndex = z
               End If
            Next

            sFieldName = tlpColumn.Controls(iFoundIndex).Text
            ' Spaces become underscores before NameChecking, so "Unit Price" is checked and stored
            ' as "Unit_Price".
            sFieldName = sFieldName.Replace(" ", "_")

            Dim sMessage As String = ""
            If Not NameChecking(sFieldName, True, sMessage) Then
               MessageBox.Show("Please set up the column data properly." & vbCrLf & "Column field (" & iFoundIndex & ") is invalid." _
                                    & vbCrLf & sMessage, EPI_ProductName_VT, MessageBoxButtons.OK, MessageBoxIcon.Warning)
               Return False
            End If

            ' A data-type combo with nothing selected defaults the field to "TEXT".
            combobox1 = tlpColumn.Controls(iDataTypeIndex)
            If combobox1.SelectedIndex = -1 Then
               sFieldDataType = "TEXT"
            Else
               sFieldDataType = combobox1.SelectedItem.ToString()
            End If


            ' Each column field is added both to aColumnFieldList and to the combined list, tagged
            ' "Column" in FieldDescription.
            Dim aColumn As EltaTix.clsValidValueList
            aColumn = New EltaTix.clsValidValueList
            aColumn.FieldName = sFieldName
            aColumn.FieldDataFormat = sFieldDataType
            aColumn.FieldDescription = "Column"

            aColumnFieldList.Add(aColumn)
            aAllCrosstabDataFieldList.Add(aColumn)
         Next


         ' Every slot must have exactly one enabled name box. A count that differs from the slot
         ' count rejects the whole layout.
         If iTotalColumns <> iFoundColumnFields Then
            MessageBox.Show("Please set up the column data properly." & vbCrLf _
               & "Total column fields (" & iFoundColumnFields & ") is not valid.", EPI_ProductName_VT, _
                MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Return False
         End If


         '******************************
         'Check Row data
         '******************************
         Dim iFoundRowFields As Int32 = 0
         aRowFieldList.Clear()

         'Check the name and field data type combo box for row Field
         For j = 0 To iTotalRows - 1
            ' Same lookup as for columns, using the rNew_ control names in tlpRow.
            sFieldNameRootString = "rNew_Field_Name" & (j + 1)
            sDataTypeRootString = "rNew_DataType" & (j + 1)

            For z = 0 To tlpRow.Controls.Count - 1
               If tlpRow.Controls(z).Name.ToUpper() = sFieldNameRootString.ToUpper() AndAlso _
                   tlpRow.Controls(z).Enabled Then
                  iFoundRowFields += 1
                  iFoundIndex = z
               End If

               If tlpRow.Controls(z).Name.ToUpper() = sDataTypeRootString.ToUpper() AndAlso _
                   tlpRow.Controls(z).Enabled Then
                  iDataTypeIndex = z
               End If
            Next

            sFieldName = tlpRow.Controls(iFoundIndex).Text
            ' Spaces become underscores, as for column fields.
            sFieldName = sFieldName.Replace(" ", "_")

            Dim sMessage As String = ""
            If Not NameChecking(sFieldName, True, sMessage) Then
               MessageBox.Show("Please set up the row data properly." & vbCrLf & "Row field (" & iFoundIndex & ") is invalid." _
                                    & vbCrLf & sMessage, EPI_ProductName_VT, MessageBoxButtons.OK, MessageBoxIcon.Warning)
               Return False
            End If

            ' The data type defaults to "TEXT" when nothing is selected, as for columns.
            combobox1 = tlpRow.Controls(iDataTypeIndex)
            If combobox1.SelectedIndex = -1 Then
               sFieldDataType = "TEXT"
            Else
               sFieldDataType = combobox1.SelectedItem.ToString()
            End If


            Dim aRow As EltaTix.clsValidValueList
            aRow = New EltaTix.clsValidValueList
            aRow.FieldName = sFieldName
            aRow.FieldDataFormat = sFieldDataType
            aRow.FieldDescription = "Row"
            ' Row fields are tagged "Row" and added after all the column fields in the combined
            ' list.
            aRowFieldList.Add(aRow)
            aAllCrosstabDataFieldList.Add(aRow)


         Next

         ' The row slot count must equal the number of enabled row name boxes found.
         If iTotalRows <> iFoundRowFields Then
            MessageBox.Show("Please set up the row data properly." & vbCrLf _
               & "Total row fields (" & iFoundRowFields & ") is not valid.", EPI_ProductName_VT, _
                MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Return False
         End If

         '******************************
         'Check pivot data
         '******************************

         Dim iFoundPDataFields As Int32 = 0

         aPivotDataFieldList.Clear()
         'Check the name and field data type combo box for pivot Field
         For j = 0 To iTotalPColumns - 1
            ' Same lookup as for columns, using the pNew_ control names in tlpPivot.
            sFieldNameRootString = "pNew_Field_Name" & (j + 1)
            sDataTypeRootString = "pNew_DataType" & (j + 1)


            For z = 0 To tlpPivot.Controls.Count - 1
               If tlpPivot.Controls(z).Name.ToUpper() = sFieldNameRootString.ToUpper() AndAlso _
                   tlpPivot.Controls(z).Enabled Then
                  iFoundPDataFields += 1
                  iFoundIndex = z
               End If

               If tlpPivot.Controls(z).Name.ToUpper() = sDataTypeRootString.ToUpper() AndAlso _
                   tlpPivot.Controls(z).Enabled Then
                  iDataTypeIndex = z
               End If
            Next

            sFieldName = tlpPivot.Controls(iFoundIndex).Text
            sFieldName = sFieldName.Replace(" ", "_")

            Dim sMessage As String = ""
            If Not NameChecking(sFieldName, True, sMessage) Then
               MessageBox.Show("Please set up the pivot data properly." & vbCrLf & "Pivot data field (" & iFoundIndex & ") is invalid." _
                                    & vbCrLf & sMessage, EPI_ProductName_VT, MessageBoxButtons.OK, MessageBoxIcon.Warning)
               Return False
            End If

            ' An unselected pivot data type also defaults to "TEXT".
            combobox1 = tlpPivot.Controls(iDataTypeIndex)
            If combobox1.SelectedIndex = -1 Then
               sFieldDataType = "TEXT"
            Else
               sFieldDataType = combobox1.SelectedItem.ToString()
            End If

            Dim aCDRow As EltaTix.clsValidValueList
            aCDRow = New EltaTix.clsValidValueList
            aCDRow.FieldName = sFieldName
            aCDRow.FieldDataFormat = sFieldDataType
            aCDRow.FieldDescription = "Pivot"

            ' Pivot fields are tagged "Pivot" and follow the row fields in the combined list.
            aPivotDataFieldList.Add(aCDRow)
            aAllCrosstabDataFieldList.Add(aCDRow)
         Next


         Dim iColumnCounts As Int32
         ' This counts the columns of the row area, which the check above has made equal to the
         ' pivot columns. With columns B to G (6 columns), 2 pivot fields give 6 Mod 2 = 0 and
         ' pass, while 4 fields give 6 Mod 4 = 2 and fail. The check runs only when the second
         ' pivot name box is enabled.
         iColumnCounts = GetExcelPosition(sR2) - GetExcelPosition(sR1) + 1
         Dim fT As Double
         If pNew_Field_Name2.Enabled Then
            fT = iColumnCounts Mod iTotalPColumns
            If fT <> 0 Then
               MessageBox.Show("Please set up the pivot data properly." & vbCrLf & "Total columns of pivot data is not compatble with the set up of multiple columns (" & iTotalPColumns & ")", EPI_ProductName_VT, _
                         MessageBoxButtons.OK, MessageBoxIcon.Warning)
               Return False
            End If
         End If

         '******************************
         'Storing the area 
         '******************************

         Dim aCrossRange As EltaTix.clsValidValueList
         ' Each range entry stores its start cell in FieldValidValue and its end cell in
         ' FieldTableName, with no FieldName. FieldDescription ("ColumnRange", "RowRange" or
         ' "PivotRange") tells these entries apart from the field entries.
         aCrossRange = New EltaTix.clsValidValueList
         aCrossRange.FieldValidValue = txtC1.Text
         aCrossRange.FieldTableName = txtC2.Text
         aCrossRange.FieldDescription = "ColumnRange"
         aAllCrosstabDataFieldList.Add(aCrossRange)

         Dim aRowRange As EltaTix.clsValidValueList
         aRowRange = New EltaTix.clsValidValueList
         aRowRange.FieldValidValue = txtR1.Text
         aRowRange.FieldTableName = txtR2.Text
         aRowRange.FieldDescription = "RowRange"
         aAllCrosstabDataFieldList.Add(aRowRange)

         Dim aPivotRange As EltaTix.clsValidValueList
         aPivotRange = New EltaTix.clsValidValueList
         aPivotRange.FieldValidValue = txtD1.Text
         aPivotRange.FieldTableName = txtD2.Text
         aPivotRange.FieldDescription = "PivotRange"
         aAllCrosstabDataFieldList.Add(aPivotRange)

         Return True

      Catch ex As Exception
         ' Any unexpected error is shown with its number and description and makes the check fail.
         MessageBox.Show(Err.Description, "Error: " & _
                                Err.Number.ToString(), _
                                 MessageBoxButtons.OK, MessageBoxIcon.Stop)
         Return False

      End Try


   End Function

   ''' <summary>
   ''' Returns False with no message when the dialog is cancelled, ExcelPath is empty or missing,
   ''' the template database is missing, the copy fails, or table creation fails. The outer Finally
   ''' restores the progress bar, status panel and cursor on every exit, including these early
   ''' returns.
   ''' </summary>
   Private Function SaveDataAsGenericDBTable() As Boolean

      Try

         Try
            With SaveFileDialog1
               ' The dialog opens in the folder chosen earlier, and FileName is cleared so no
               ' earlier name is offered.
               .InitialDirectory = g_objAiFolder.SelectFolder
               .Title = "Save the crosstab data as Access Table"
               .Filter = "Access Database (*.mdb;*.accdb)|*.mdb;*.accdb|All Files (*.*)|*.*"

               .FilterIndex = 1
               .FileName = ""
            End With

            If Not SaveFileDialog1.ShowDialog() = DialogResult.OK Then
               Return False
            End If

            Dim sMDBFile As String
            ' The new database always starts as a copy of template.mdb from the Templates folder
            ' under the application path.
            sMDBFile = g_strApplPath & "\Templates\template.mdb"

            If Len(ExcelPath) = 0 OrElse Not File.Exists(ExcelPath) Then
               Return False
            End If

            If Not File.Exists(sMDBFile) Then
               Return False
            End If

            ' InternalDatabasePath is set before the copy is tried, so it keeps the chosen path
            ' even when the copy fails.
            InternalDatabasePath = SaveFileDialog1.FileName

            Try
               ' The True argument overwrites any existing file at the chosen path.
               File.Copy(sMDBFile, InternalDatabasePath, True)
            Catch ex As Exception
               Return False
            End Try



            Dim sTableName As String = "tblCrossTab"


            'Transfer the excel data into the internalDatabasePath as table tblCrossTab
            If aFieldsNameInOutputFormat.Count = 0 Then
               ' This test uses aFieldsNameInOutputFormat, although the table itself is built from
               ' aAllCrosstabDataFieldList.
               InsertMessage("The fields set up is empty.", True)
               Return False
            End If

            ' The table is built from the combined list that FinalCheck fills. Calling this
            ' without a successful FinalCheck uses whatever that list last held.
            If Not MakeSimpleUserDefinedTable(InternalDatabasePath, sTableName, _
                                              aAllCrosstabDataFieldList) Then
               Return False
            End If

            ' The ranges are saved back in "start:end" form, which the Load handler splits on the
            ' next opening.
            SelectedRangeData = txtD1.Text & ":" & txtD2.Text
            SelectedRangeRow = txtR1.Text & ":" & txtR2.Text
            SelectedRangeColumn = txtC1.Text & ":" & txtC2.Text
            Dim j As Int32 = g_aAllToDoFiles.Count

            stpMessage.Style = StatusBarPanelStyle.OwnerDraw
            StatusBar1.Refresh()
            ' One step runs before the loop and one per file. With 3 files the maximum is 5 and
            ' the bar stops at 4.
            ProgressBar1.Maximum = j + 2

            ProgressBar1.Visible = True

            Me.Cursor = Cursors.WaitCursor

            ProgressBar1.Step = 1
            ProgressBar1.PerformStep()


            For i As Int32 = 0 To j - 1

               ProgressBar1.Step = 1
               ProgressBar1.PerformStep()

               ' Each to-do entry gives the file path and item name to read. Its rows are
               ' rearranged and appended into the table just created.
               RearrangeDataRowAndAppendToAccessTable(g_aAllToDoFiles(i).InputFilePath, g_aAllToDoFiles(i).InputItemName)

            Next i

            ' The original to-do files are replaced by one entry for the new database and table,
            ' so later processing reads the combined table.
            g_aAllToDoFiles.Clear()

            Dim aToDoItem As clsValiTestToDoList
            aToDoItem = New clsValiTestToDoList
            aToDoItem.InputFilePath = InternalDatabasePath
            aToDoItem.InputItemName = sTableName

            g_aAllToDoFiles.Add(aToDoItem)

            Return True
         Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & _
                                Err.Number.ToString(), _
                                 MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return False
         End Try

      Finally
         ' This Finally runs on every exit, even before the progress bar was shown, so the status
         ' panel always returns to text style.
         ProgressBar1.Visible = False
         stpMessage.Style = StatusBarPanelStyle.Text
         Me.Cursor = Cursors.Default

      End Try


   End Function

End Class
