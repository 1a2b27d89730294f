' Lets the user build cross-tab row and column header lists by moving field names from the
' lstFieldsAll pool into lstRow or lstColumn, either by drag and drop or with the add buttons.
' Items go back to the pool on double-click or Delete. Each move into a list calls AutoFill, which
' works out a cell range for the field from SelectedRangeRow or SelectedRangeColumn and the item's
' 1-based position, then writes it into that field's pair of text boxes; each removal clears the
' pair through AutoRemoveText. intRowHeadersRowTotal and intColumnHeadersColumnTotal cap each
' list's size, and Option Compare Text makes the string comparisons here, Select Case included,
' ignore case.
Option Compare Text

Imports System.IO
Imports EltaTixModule

Partial Public Class frmActionCrossTabRange
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region



    ''' <summary>
    ''' Double-click and the Delete key both return the selected item to the pool.
    ''' </summary>
    Private Sub lstColumn_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstColumn.DoubleClick
        RemoveFromColumnList()
    End Sub

    Private Sub lstRow_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstRow.DoubleClick
        RemoveFromRowList()
    End Sub


    Private Sub lstRow_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstRow.KeyDown
        If e.KeyCode = Keys.Delete Then
            RemoveFromRowList()
        End If
    End Sub

    ''' <summary>
    ''' Clears the range boxes of the selected row item's field, then puts the item back at the top
    ''' of the pool. AutoRemoveText and Insert must read the item before RemoveAt, because after
    ''' removal SelectedIndex no longer points at it.
    ''' </summary>
    Private Sub RemoveFromRowList()
        Try
            If lstRow.SelectedIndex = -1 Then
                Exit Sub
            End If
            If lstRow.Items.Count = 0 Then
                Exit Sub
            End If

            AutoRemoveText(CStr(lstRow.Items(lstRow.SelectedIndex)))
            lstFieldsAll.Items.Insert(0, lstRow.Items(lstRow.SelectedIndex))
            lstRow.Items.RemoveAt(lstRow.SelectedIndex)

            ' Removes any error mark shown earlier on lstRow.
            ErrorProvider1.SetError(lstRow, "")

        Catch ex As Exception
            ' Err.Description and Err.Number reflect the caught exception, so a failure is shown
            ' in a box instead of leaving the event handler.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub lstColumn_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstColumn.KeyDown
        If e.KeyCode = Keys.Delete Then
            RemoveFromColumnList()
        End If
    End Sub

    ''' <summary>
    ''' Same steps as RemoveFromRowList, applied to lstColumn.
    ''' </summary>
    Private Sub RemoveFromColumnList()
        Try
            If lstColumn.SelectedIndex = -1 Then
                Exit Sub
            End If
            If lstColumn.Items.Count = 0 Then
                Exit Sub
            End If

            AutoRemoveText(CStr(lstColumn.Items(lstColumn.SelectedIndex)))
            lstFieldsAll.Items.Insert(0, lstColumn.Items(lstColumn.SelectedIndex))
            lstColumn.Items.RemoveAt(lstColumn.SelectedIndex)

            ErrorProvider1.SetError(lstColumn, "")

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Starts a drag of the selected pool item. The first Try is late bound on sender: when nothing
    ''' is selected it selects the last item, so a click on empty space still has something to drag;
    ''' any failure there is ignored.
    ''' </summary>
    Private Sub lstFieldsAll_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstFieldsAll.MouseDown

        Try
            sender.Focus()
            If sender.SelectedIndex = -1 AndAlso sender.Items.Count > 0 Then
                sender.SelectedIndex = sender.Items.Count - 1
            End If
        Catch ex As Exception
        End Try

        If lstFieldsAll.SelectedIndex = -1 Then Exit Sub
        If lstFieldsAll.Items.Count = 0 Then Exit Sub
        ' A double-click arrives as a second MouseDown with Clicks = 2, and skipping it keeps a
        ' double-click from starting another drag.
        If e.Clicks = 2 Then Exit Sub

        Try
            Dim strItem As String

            strItem = CStr(lstFieldsAll.Items(lstFieldsAll.SelectedIndex))
            ' DoDragDrop blocks until the drop ends. The drop handlers do not read the dragged
            ' string; they move whatever is selected in lstFieldsAll, which is still this item.
            lstFieldsAll.DoDragDrop(strItem, DragDropEffects.Move)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Focuses the clicked row or column list and, when nothing is selected, selects its last item
    ''' so that Delete or a double-click then acts on it.
    ''' </summary>
    Private Sub AllListBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstColumn.MouseDown, lstRow.MouseDown

        Try
            sender.Focus()
            If sender.SelectedIndex = -1 AndAlso sender.Items.Count > 0 Then
                sender.SelectedIndex = sender.Items.Count - 1
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Accepting each drag as Move is what allows the DragDrop events below to fire on these lists.
    ''' </summary>
    Private Sub lstColumnAndRow_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstColumn.DragEnter, lstRow.DragEnter
        e.Effect = DragDropEffects.Move
    End Sub

    Private Sub lstColumn_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstColumn.DragDrop
        MoveItemFromPoolToColumnList()
    End Sub

    Private Sub lstRow_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstRow.DragDrop
        MoveItemFromPoolToRowList()
    End Sub

    ''' <summary>
    ''' Moves the pool's selected item to the end of lstRow while the list holds fewer than
    ''' intRowHeadersRowTotal items; at the limit the call does nothing. AutoFill runs before Add,
    ''' so Count + 1 is the position the new item will take, e.g. the third row field gets position
    ''' 3.
    ''' </summary>
    Private Sub MoveItemFromPoolToRowList()
        Try
            If lstRow.Items.Count < intRowHeadersRowTotal Then
                ' Auto utilize the SelectRangeString
                AutoFill(CStr(lstFieldsAll.Items(lstFieldsAll.SelectedIndex)), True, lstRow.Items.Count + 1)

                lstRow.Items.Add(lstFieldsAll.Items(lstFieldsAll.SelectedIndex))
                lstFieldsAll.Items.RemoveAt(lstFieldsAll.SelectedIndex)
                ' Shows how full the list is, e.g. "2/3".
                lblTotalRow.Text = CStr(lstRow.Items.Count & "/" & intRowHeadersRowTotal)

                ErrorProvider1.SetError(lstRow, "")
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnAddR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddR.Click
        ' The button path checks for a pool selection before moving, unlike the drop path.
        If lstFieldsAll.SelectedIndex = -1 Then Exit Sub
        If lstFieldsAll.Items.Count = 0 Then Exit Sub
        MoveItemFromPoolToRowList()
    End Sub

    ''' <summary>
    ''' Same steps as MoveItemFromPoolToRowList; here the position shifts the range's column letters
    ''' instead of its row number.
    ''' </summary>
    Private Sub MoveItemFromPoolToColumnList()
        Try
            If lstColumn.Items.Count < intColumnHeadersColumnTotal Then

                ' Auto Utilize the SelectRangeString
                AutoFill(CStr(lstFieldsAll.Items(lstFieldsAll.SelectedIndex)), False, lstColumn.Items.Count + 1)

                lstColumn.Items.Add(lstFieldsAll.Items(lstFieldsAll.SelectedIndex))
                lstFieldsAll.Items.RemoveAt(lstFieldsAll.SelectedIndex)
                lblTotalColumn.Text = CStr(lstColumn.Items.Count & "/" & intColumnHeadersColumnTotal)

                ErrorProvider1.SetError(lstColumn, "")
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnAddC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddC.Click
        If lstFieldsAll.SelectedIndex = -1 Then Exit Sub
        If lstFieldsAll.Items.Count = 0 Then Exit Sub
        MoveItemFromPoolToColumnList()
    End Sub

    ''' <summary>
    ''' Returns the form to its starting state: all three lists and all six range boxes emptied,
    ''' error marks removed, and the pool refilled.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Dim intLoop As Integer
        lstRow.Items.Clear()
        lstColumn.Items.Clear()
        lstFieldsAll.Items.Clear()

        txtP1.Text = "" : txtP2.Text = ""
        txtL1.Text = "" : txtL2.Text = ""
        txtT1.Text = "" : txtT2.Text = ""

        ErrorProvider1.SetError(lstRow, "")
        ErrorProvider1.SetError(lstColumn, "")

        ' The loop starts at index 1, so element 0 of astrFixedFieldName is never listed.
        For intLoop = 1 To astrFixedFieldName.GetUpperBound(0)
            lstFieldsAll.Items.Add(astrFixedFieldName(intLoop))
        Next intLoop

    End Sub

    ''' <summary>
    ''' Writes the cell range for strGivenField at a 1-based position into its text-box pair. For a
    ''' row, the first cell's row number is moved down by intPosition - 1 and used for both ends:
    ''' SelectedRangeRow "B3:D3" at position 2 gives "B4" and "D4". For a column, FindTheSymbol
    ''' moves the first cell's letters right by intPosition - 1 and each end keeps its own row:
    ''' SelectedRangeColumn "C2:C4" at position 2 gives "D2" and "D4".
    ''' </summary>
    Private Sub AutoFill(ByVal strGivenField As String, ByVal blnAsRow As Boolean, ByVal intPosition As Integer)
        Dim Col1, Col2 As String
        Dim strNum1 As String = ""
        Dim strNum2 As String = ""
        Dim strCol1 As String = ""
        Dim strCol2 As String = ""
        Dim strRet1 As String = ""
        Dim strChar As String = ""

        If blnAsRow = True Then
            ' Without a colon InStr returns 0 and Mid gets a length of -1, which raises an error
            ' that the calling method's Catch reports.
            Col1 = Mid(SelectedRangeRow, 1, InStr(SelectedRangeRow, ":", vbTextCompare) - 1)
            ExtractNumericalValueFromTextString(Col1, strNum1)
            ' Removing the digits leaves the column letters, e.g. "B" from "B3".
            strRet1 = Col1.Replace(strNum1, "")
            Col1 = strRet1 & CStr(intPosition + CInt(strNum1) - 1)

            Col2 = Mid(SelectedRangeRow, InStr(SelectedRangeRow, ":", vbTextCompare) + 1)
            ExtractNumericalValueFromTextString(Col2, strNum2)
            strRet1 = Col2.Replace(strNum2, "")
            ' Col2 also uses strNum1, so both ends land on the same row even when the range's
            ' second cell names another row.
            Col2 = strRet1 & CStr(intPosition + CInt(strNum1) - 1)
        Else
            Col1 = Mid(SelectedRangeColumn, 1, InStr(SelectedRangeColumn, ":", vbTextCompare) - 1)
            ExtractNumericalValueFromTextString(Col1, strCol1)
            ' Col1 is cut down to its column letters, while strCol1 and strCol2 keep each cell's
            ' row digits.
            Col1 = Col1.Replace(strCol1, "")

            Col2 = Mid(SelectedRangeColumn, InStr(SelectedRangeColumn, ":", vbTextCompare) + 1)
            ExtractNumericalValueFromTextString(Col2, strCol2)

            ' When FindTheSymbol cannot shift the letters, both boxes are set to empty instead.
            If FindTheSymbol(intPosition, Col1, strChar) = True Then
                Col1 = strChar & strCol1
                Col2 = strChar & strCol2
            Else
                Col1 = ""
                Col2 = ""
            End If
        End If

        ' Field names other than these three leave every text box as it was.
        Select Case strGivenField.ToUpper
            Case "Parameter".ToUpper
                txtP1.Text = Col1
                txtP2.Text = Col2
            Case "SampleLocation".ToUpper
                txtL1.Text = Col1
                txtL2.Text = Col2
            Case "SampleDate".ToUpper
                txtT1.Text = Col1
                txtT2.Text = Col2
        End Select

    End Sub

    ''' <summary>
    ''' Empties the pair of text boxes that AutoFill fills for this field; under Option Compare Text
    ''' the match ignores case, just like AutoFill's.
    ''' </summary>
    Private Sub AutoRemoveText(ByVal strGivenField As String)
        Select Case strGivenField
            Case "Parameter"
                txtP1.Text = "" : txtP2.Text = ""
            Case "SampleLocation"
                txtL1.Text = "" : txtL2.Text = ""
            Case "SampleDate"
                txtT1.Text = "" : txtT2.Text = ""
        End Select
    End Sub

    ''' <summary>
    ''' Moves a one- or two-letter column name right by intGivenValue - 1 columns in spreadsheet
    ''' order, where Z is followed by AA. A single letter past Z becomes two letters: "Y" moved by 3
    ''' gives 89 + 3 = 92, over 90 ("Z"), so the result is "A" &amp; Chr(65 + 92 - 91) = "AB". With
    ''' two letters a carry raises the first letter, e.g. "AY" by 3 gives "BB", and the function
    ''' returns False when that letter is already Z or the name has three letters.
    ''' </summary>
    Private Function FindTheSymbol(ByVal intGivenValue As Integer, ByVal strGivenStaringSymbol As String, ByRef strReturnSymbol As String) As Boolean
        intGivenValue = intGivenValue - 1
        strGivenStaringSymbol = strGivenStaringSymbol.ToUpper
        If Len(strGivenStaringSymbol) = 1 Then
            If Asc(strGivenStaringSymbol) + intGivenValue > 90 Then
                strReturnSymbol = "A" & Chr(65 + Asc(strGivenStaringSymbol) + intGivenValue - 91)
            Else
                strReturnSymbol = CStr(Chr(Asc(strGivenStaringSymbol) + intGivenValue))
            End If
        End If
        If Len(strGivenStaringSymbol) = 2 Then
            Dim strFirstPart As String = Mid(strGivenStaringSymbol, 1, 1)
            Dim strSecondPart As String = Mid(strGivenStaringSymbol, 2)
            If Asc(strSecondPart) + intGivenValue > 90 Then
                ' Make sure the first character can accommadate or not
                ' If not return false
                If strFirstPart = "Z" Then
                    Return False
                Else
                    strReturnSymbol = CStr(Chr(Asc(strFirstPart) + 1)) & CStr(Chr(65 + Asc(strSecondPart) + intGivenValue - 91))
                End If
            Else
                strReturnSymbol = strFirstPart & Chr(Asc(strSecondPart) + intGivenValue)
            End If
        End If
        ' Currently only supports the first two symbol Coniditons
        If Len(strGivenStaringSymbol) = 3 Then
            Return False
        End If

        ' An empty name, or one longer than three letters, passes every test, so True comes back
        ' with strReturnSymbol unchanged.
        Return True
    End Function

    ''' <summary>
    ''' Loads a header setup XML file picked by the user; a cancelled dialog or a missing file
    ''' leaves everything as it was. Only when OpenValidValueListTemplate returns True is
    ''' g_HeaderAutoPilot enabled and pointed at the file and ApplySetup run.
    ''' </summary>
    Private Sub btnOpenSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpenSetup.Click
        Dim strFileName As String

        With OpenFileDialog1
            .InitialDirectory = g_objAiFolder.SelectFolder
            .Title = "Open the Row/Column header Setup file"
            .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
            .FilterIndex = 1
            .FileName = ""
        End With

        If OpenFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        ' GetFullPath turns the chosen name into a full path before the existence check.
        strFileName = Path.GetFullPath(OpenFileDialog1.FileName)
        If File.Exists(strFileName) = False Then Exit Sub
        ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)

        If OpenValidValueListTemplate(strFileName, aValidValueList, False) = True Then
            g_HeaderAutoPilot.Enabled = True

            g_HeaderAutoPilot.AutoPilotName = "Header"
            g_HeaderAutoPilot.AutoPilotPath = strFileName

            ApplySetup()
            InsertMessage("Opened template: " & strFileName, False)
        End If
    End Sub

End Class
