' Builds and drives the field-matching form from XML templates. LoadUpPropertyFile reads a
' template's field list onto paired label and text-box controls in pnlLabel and pnlText: the first
' intDefaultTextBoxNum rows reuse existing controls, and any further rows get new controls. The
' handlers for lstFieldsFromInput map source columns onto those boxes by double-click or drag, and
' set columns aside into lstHide, which btnUndo pops from the top. OpenFieldsSetupTemplate
' restores a saved matching. All of this relies on index i in pnlLabel.Controls and
' pnlText.Controls being the same output field. Option Compare Text makes every = string
' comparison in this file case-insensitive.
Option Compare Text

Imports MathParserTK
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Xml
Imports EltaTix

Partial Public Class frmFieldMatching
    Inherits System.Windows.Forms.Form

#Region "Private Varibles"
#End Region

#Region "Module Varibles"
#End Region

#Region "Loading Up the files"

    ''' <summary>
    ''' Reads the FieldsDefinationAndSelection table and shows each row as a label and text box,
    ''' filling aFieldsNameInOutputFormat and astrFixedFieldName on the way. Row 0 supplies the
    ''' table header and is also loaded as a field. Returns False on any failure. strReturnPKField
    ''' receives the name of the last row whose FieldSelected is true. If no row is selected it is
    ''' not cleared, so the caller's value survives.
    ''' </summary>
    Private Function LoadUpPropertyFile(ByVal strGivenPath As String, ByRef strReturnPKField As String) As Boolean
        ' An empty or missing path returns False with no message box, and before the Try, so the
        ' Finally below does not run.
        If Len(strGivenPath) = 0 Or Not File.Exists(strGivenPath) Then
            Return False
        End If

        Try
            Me.ResumeLayout()

            Dim objXmlReader As XmlTextReader
            Dim aDataSet As DataSet
            Dim aDataRow As DataRow
            Dim aDataTable As DataTable
            Dim i As Integer
            Dim j As Integer
            Dim intInternalCoutner As Integer
            Dim intLeftToLoadUp As Integer
            Dim intRow As Integer
            Dim strAliasName As String
            Dim strTableDescription As String
            Dim strFieldName As String
            Dim strFieldDescription As String
            Dim aField As clsTableField
            Dim intTextboxTop As Integer
            Dim txt As TextBox
            Dim lbl As Label

            objXmlReader = New XmlTextReader(strGivenPath)
            ' With no resolver, the reader does not fetch external resources that the XML refers
            ' to.
            objXmlReader.XmlResolver = Nothing
            aDataSet = New DataSet
            aDataTable = New DataTable

            aDataSet.Clear()
            ' The reader is closed even when ReadXml throws; the exception then reaches the outer
            ' Catch.
            Try
                aDataSet.ReadXml(objXmlReader)
            Finally
                objXmlReader.Close()
            End Try
            ' Looking up a table by name yields Nothing when the file has no such table, which the
            ' next check reports.
            aDataTable = aDataSet.Tables.Item("FieldsDefinationAndSelection")

            If aDataTable Is Nothing Then
                MessageBox.Show("Wrong template format" & vbCrLf & strGivenPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            ' At least two rows are needed. A single-row file is rejected even though that row
            ' could hold a field.
            If aDataTable.Rows.Count <= 1 Then
                MessageBox.Show("Wrong template format" & vbCrLf & strGivenPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            intRow = aDataTable.Rows.Count

            'Phase 01: Showing defined header
            Call CleanLabelAndTextAndResetFont(pnlText, ToolTip1)
            Call CleanLabelAndTextAndResetFont(pnlLabel, ToolTip1)

            ' ToString turns a DBNull TableName or TableDescription into an empty string, so
            ' missing header values do not throw.
            strTableDescription = "Table [" & aDataTable.Rows(0)("TableName").ToString & "]: " & aDataTable.Rows(0)("TableDescription").ToString
            Call InsertMessage(strTableDescription, False)

            'If you want to display the group box system to control the text box layout please rem all the code below from
            If intRow > intDefaultTextBoxNum Then
                ' The designer-built rows take the first intDefaultTextBoxNum fields, and
                ' intLeftToLoadUp fields are created later. The group box grows to fit every row.
                ' For example, with an anchor of 20, a margin of 25 and 30 rows, the height is
                ' Max(default, 20 + 30 * 25 = 770).
                intInternalCoutner = intDefaultTextBoxNum
                intLeftToLoadUp = intRow - intDefaultTextBoxNum

                grpOutPut.Size = New System.Drawing.Size(grpOutPut.Width, Math.Max(intDefaultGroupBoxHeight, intDefaultGroupBoxAnchorYPosition + intRow * intMargin))
                grpOutPut.Refresh()
            Else
                ' Every row fits in the existing controls, so no extra ones are built and the
                ' group box goes back to its default height.
                intInternalCoutner = intRow
                intLeftToLoadUp = 0

                grpOutPut.Size = New System.Drawing.Size(grpOutPut.Width, intDefaultGroupBoxHeight)
            End If
            'to here

            intCurrentTextBoxWidth = txt01.Width
            intCurrentLabelWidth = lbl01.Width

            ' Cleared so that reloading replaces the field list instead of appending to it.
            aFieldsNameInOutputFormat.Clear()

            ' Index i addresses the same row in both panels. A row with a null FieldName adds no
            ' clsTableField, so aFieldsNameInOutputFormat can end up shorter than the row count
            ' and out of step with the panel indexes.
            For i = 0 To intInternalCoutner - 1
                aDataRow = aDataTable.Rows(i)
                aField = New clsTableField(False)

                If aDataRow.Item("FieldName") Is DBNull.Value Then
                    Continue For
                End If

                strFieldName = CStr(aDataRow.Item("FieldName"))
                ' CStr on a DBNull DisplayName throws. The outer Catch then shows the error and
                ' the load returns False partway through.
                strAliasName = CStr(aDataRow.Item("DisplayName"))
                strFieldDescription = "[" & strFieldName & "]: " & aDataRow.Item("FieldDescription")

                aField.FieldName = strFieldName

                ' Only a warning: the reserved name is still loaded and added like any other
                ' field.
                If strFieldName.ToUpper() = "systemFlag".ToUpper() Or strFieldName.ToUpper() = "QAFlag".ToUpper() Then
                    MessageBox.Show("[" & strFieldName & "] is a system reserved field, please change your field name to other name.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

                ' Tag keeps the real field name and Text shows the alias. Double-click mapping and
                ' OpenFieldsSetupTemplate find a row by this Tag.
                pnlLabel.Controls(i).Tag = strFieldName
                pnlLabel.Controls(i).Text = strAliasName
                ToolTip1.SetToolTip(pnlLabel.Controls(i), strFieldDescription)

                pnlLabel.Controls(i).Visible = True
                pnlText.Controls(i).Visible = True

                pnlLabel.Controls(i).ForeColor = Color.Black

                ' A missing data type defaults to TEXT with format "255", and this branch leaves
                ' the label font as it is. A missing FieldDataFormat leaves the field's format
                ' untouched.
                If aDataRow.Item("FieldDataType") Is DBNull.Value Then
                    aField.FieldDataType = "TEXT"
                    aField.FieldDataFormat = "255"
                Else
                    aField.FieldDataType = CStr(aDataRow.Item("FieldDataType"))
                    If aDataRow.Item("FieldDataFormat") Is DBNull.Value Then
                    Else
                        aField.FieldDataFormat = CStr(aDataRow.Item("FieldDataFormat"))
                    End If

                    ' Text-like types get a regular font and every other type is italic. The
                    ' category check below may turn either of these bold.
                    If aField.FieldDataType.ToUpper() = "TEXT" Or aField.FieldDataType.ToUpper() = "STRING" Then
                        pnlLabel.Controls(i).Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
                    Else
                        pnlLabel.Controls(i).Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Italic, GraphicsUnit.Point, CType(0, Byte))
                    End If
                End If

                If aDataRow.Item("FieldCategory") Is DBNull.Value Then
                Else
                    aField.FieldCategory = CStr(aDataRow.Item("FieldCategory"))

                    ' Either lookup against OutputTableType turns the label red. Only a match with
                    ' True as the third argument also switches to a bold font.
                    If FindGivenTextInTextArray(aField.FieldCategory, OutputTableType, False) Then
                        pnlLabel.Controls(i).ForeColor = Color.Red
                    End If

                    If FindGivenTextInTextArray(aField.FieldCategory, OutputTableType, True) Then
                        pnlLabel.Controls(i).ForeColor = Color.Red

                        ' When FieldDataType was null it is already "TEXT" here, so such a field
                        ' gets plain bold.
                        If aField.FieldDataType.ToUpper() = "TEXT" Or aField.FieldDataType.ToUpper() = "STRING" Then
                            pnlLabel.Controls(i).Font = New Font("Microsoft Sans Serif", 8.25!, (FontStyle.Bold), GraphicsUnit.Point, CType(0, Byte))
                        Else
                            pnlLabel.Controls(i).Font = New Font("Microsoft Sans Serif", 8.25!, (FontStyle.Bold Or FontStyle.Italic), GraphicsUnit.Point, CType(0, Byte))
                        End If
                    End If
                End If

                ' The text box Tag carries the category. OpenFieldsSetupTemplate later overwrites
                ' it with a data format for converted fields.
                pnlText.Controls(i).Tag = aField.FieldCategory

                aFieldsNameInOutputFormat.Add(aField)

                If aDataRow.Item("FieldSelected") Is DBNull.Value Then
                Else
                    ' CBool parses the text, so "True" or "1" select the row and non-boolean text
                    ' throws into the outer Catch. A later selected row overwrites an earlier one.
                    If CBool(aDataRow.Item("FieldSelected").ToString()) Then
                        strReturnPKField = strFieldName
                    End If
                End If
            Next

            If intLeftToLoadUp > 0 Then
                ' Called before any new control is created, and only when rows exceed the
                ' designer-built pairs.
                Call CleanAdditionalTextBoxAndLables()
                ' New rows stack below lbl20, one intMargin apart. Row j sits at lbl20.Y +
                ' intMargin * (j + 1).
                intTextboxTop = lbl20.Location.Y + intMargin

                For j = 0 To intLeftToLoadUp - 1
                    ' i carries on from the designer rows, so control names follow on. For
                    ' example, with intDefaultTextBoxNum = 20 the first created pair is txt21 and
                    ' lbl21.
                    i = j + intDefaultTextBoxNum
                    aDataRow = aDataTable.Rows(i)
                    aField = New clsTableField(False)

                    ' The controls are built before the null check. For a skipped row they are
                    ' never added, and because positions use j, that row leaves an empty gap in
                    ' the layout.
                    txt = New TextBox
                    lbl = New Label

                    If aDataRow.Item("FieldName") Is DBNull.Value Then
                        Continue For
                    End If

                    strFieldName = CStr(aDataRow.Item("FieldName"))
                    strAliasName = CStr(aDataRow.Item("DisplayName"))
                    strFieldDescription = "[" & strFieldName & "]: " & aDataRow.Item("FieldDescription")

                    aField.FieldName = strFieldName

                    If strFieldName.ToUpper() = "systemFlag".ToUpper() Or strFieldName.ToUpper() = "QAFlag".ToUpper() Then
                        MessageBox.Show("[" & strFieldName & "] is a system reserved field, please change your field name to other name.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If

                    'here will be a lots line of setup up the textbox and label
                    'txt is TextBox and lbl is Label for short term

                    'textBox setup below
                    With txt
                        .Name = "txt" & CStr(i + 1)
                        .Text = ""
                        .Tag = ""
                        .Visible = True
                        .ForeColor = Color.Black
                        ' Dropping is enabled because lstFieldsFromInput starts a drag carrying
                        ' the field name. The handlers are shared with the designer-built boxes.
                        .AllowDrop = True
                        .Location = New System.Drawing.Point(intDefaultTextBoxXPosition, intTextboxTop + j * intMargin)
                        .Size = New System.Drawing.Size(intCurrentTextBoxWidth, intDefaultTextBoxHeight)
                        .Anchor = AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top
                    End With

                    ' Error icons sit left of text boxes and right of labels, so the two never
                    ' overlap in the gap between the panels.
                    ErrorProvider1.SetIconAlignment(txt, ErrorIconAlignment.MiddleLeft)
                    AddHandler txt.TextChanged, AddressOf AllTextBox_TextChanged
                    AddHandler txt.DragDrop, AddressOf AllTextBox_DragDrop
                    AddHandler txt.DragEnter, AddressOf AllTextBox_DragEnter
                    AddHandler txt.DoubleClick, AddressOf AllTextBox_DoubleClick
                    ' Controls.Add appends at the end. Adding one text box and one label per row
                    ' keeps the two panels' indexes paired.
                    pnlText.Controls.Add(txt)

                    'Labels setup below
                    With lbl
                        .Anchor = AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top
                        .BorderStyle = BorderStyle.FixedSingle
                        .ContextMenu = ctxIndividualChecking
                        .Cursor = Cursors.Hand
                        .ForeColor = Color.Black
                        .Location = New System.Drawing.Point(intDefaultLabelXPosition, intTextboxTop + j * intMargin)
                        .Name = "lbl" & CStr(i + 1)
                        .Size = New System.Drawing.Size(intCurrentLabelWidth, intDefaultLabelHeight)
                        .Text = strAliasName
                        .Tag = strFieldName
                        .TextAlign = System.Drawing.ContentAlignment.MiddleLeft
                        .Visible = True
                    End With

                    ErrorProvider1.SetIconAlignment(lbl, ErrorIconAlignment.MiddleRight)
                    AddHandler lbl.MouseDown, AddressOf AllLableIndividual_MouseDown
                    AddHandler lbl.DoubleClick, AddressOf AllLableIndividual_DoubleClick
                    ToolTip1.SetToolTip(lbl, strFieldDescription)
                    pnlLabel.Controls.Add(lbl)
                    'up to here

                    If aDataRow.Item("FieldDataType") Is DBNull.Value Then
                        aField.FieldDataType = "TEXT"
                        aField.FieldDataFormat = "255"
                    Else
                        aField.FieldDataType = CStr(aDataRow.Item("FieldDataType"))
                        If aDataRow.Item("FieldDataFormat") Is DBNull.Value Then
                        Else
                            aField.FieldDataFormat = CStr(aDataRow.Item("FieldDataFormat"))
                        End If

                        If aField.FieldDataType.ToUpper() = "TEXT" Or aField.FieldDataType.ToUpper() = "STRING" Then
                            lbl.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
                        Else
                            lbl.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Italic, GraphicsUnit.Point, CType(0, Byte))
                        End If
                    End If

                    ' Same category colouring as for the designer rows.
                    If aDataRow.Item("FieldCategory") Is DBNull.Value Then
                    Else
                        aField.FieldCategory = CStr(aDataRow.Item("FieldCategory"))

                        If FindGivenTextInTextArray(aField.FieldCategory, OutputTableType, False) Then
                            lbl.ForeColor = Color.Red
                        End If

                        If FindGivenTextInTextArray(aField.FieldCategory, OutputTableType, True) Then
                            lbl.ForeColor = Color.Red

                            If aField.FieldDataType.ToUpper() = "TEXT" Or aField.FieldDataType.ToUpper() = "STRING" Then
                                lbl.Font = New Font("Microsoft Sans Serif", 8.25!, (FontStyle.Bold), GraphicsUnit.Point, CType(0, Byte))
                            Else
                                lbl.Font = New Font("Microsoft Sans Serif", 8.25!, (FontStyle.Bold Or FontStyle.Italic), GraphicsUnit.Point, CType(0, Byte))
                            End If
                        End If
                    End If

                    ' Same as for the designer rows: the text box Tag holds the category.
                    txt.Tag = aField.FieldCategory


                    aFieldsNameInOutputFormat.Add(aField)

                    If aDataRow.Item("FieldSelected") Is DBNull.Value Then
                    Else
                        ' Same as for the designer rows: the last selected row wins.
                        If CBool(aDataRow.Item("FieldSelected").ToString()) Then
                            strReturnPKField = strFieldName
                        End If
                    End If
                Next ' common algorism
            End If

            If Len(strReturnPKField) = 0 Then
                If OutputTableType.ToUpper = "tblOther".ToUpper Then
                    'don't need find and put a PK field in to the temp table
                Else

                End If
            End If

            ' ReDim takes an upper bound, so Count fields give Count + 1 slots. Slot 0 is "ID" and
            ' slot j is field j - 1, for example 3 fields fill indexes 0 to 3.
            ReDim astrFixedFieldName(aFieldsNameInOutputFormat.Count)
            astrFixedFieldName(0) = "ID"

            For j = 1 To aFieldsNameInOutputFormat.Count
                astrFixedFieldName(j) = aFieldsNameInOutputFormat.Item(j - 1).ToString
            Next

            Return True
        Catch ex As Exception
            ' Inside a Catch, Err reflects the caught exception, so its description and number
            ' describe ex.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            ' This also runs for the early Returns inside the Try, such as a missing table or too
            ' few rows.
            Me.ResumeLayout()
        End Try

    End Function

#End Region


#Region "Function code buttons and menus"

    ''' <summary>
    ''' Pressing Delete, after the user confirms, moves the selected column to the top of lstHide.
    ''' btnUndo takes back index 0, so lstHide works last-in, first-out.
    ''' </summary>
    Private Sub lstFieldsFromInput_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstFieldsFromInput.KeyDown
        Dim result As System.Windows.Forms.DialogResult
        Dim strMessage As String
        Dim strTitle As String

        Try
            If lstFieldsFromInput.SelectedIndex = -1 Then Return
            If e.KeyCode = Keys.Delete Then
                ' FieldName is late-bound on the list item. The items are clsValidValueList
                ' objects put there by OpenFieldsSetupTemplate.
                strMessage = "Do you want to remove this column [" & lstFieldsFromInput.Items(lstFieldsFromInput.SelectedIndex).FieldName.ToString & "] from the import list?"
                strTitle = "QA/QC"
                result = MessageBox.Show(strMessage, strTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If result = System.Windows.Forms.DialogResult.Yes Then
                    lstHide.Items.Insert(0, lstFieldsFromInput.Items(lstFieldsFromInput.SelectedIndex))
                    lstFieldsFromInput.Items.RemoveAt(lstFieldsFromInput.SelectedIndex)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Selects the item under the cursor, or the last item when the click misses every item. A
    ''' right click opens the data-format menu, and any other button starts a drag of the field
    ''' name.
    ''' </summary>
    Private Sub lstFieldsFromInput_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstFieldsFromInput.MouseDown

        Dim StrConvertToString As String

        Try
            Me.lstFieldsFromInput.Focus()
            ' IndexFromPoint returns -1 off the items, which clears the selection until the
            ' fallback below picks the last item.
            Me.lstFieldsFromInput.SelectedIndex = Me.lstFieldsFromInput.IndexFromPoint(New Point(e.X, e.Y))
            If lstFieldsFromInput.SelectedIndex = -1 Then
                If lstFieldsFromInput.Items.Count > 0 Then
                    lstFieldsFromInput.SelectedIndex = lstFieldsFromInput.Items.Count - 1
                End If
            End If
        Catch
        End Try

        If lstFieldsFromInput.SelectedIndex = -1 Then Exit Sub
        If lstFieldsFromInput.Items.Count = 0 Then Exit Sub
        ' A second click of a double-click exits here, so no drag starts and the DoubleClick
        ' handler gets the event.
        If e.Clicks = 2 Then Exit Sub

        ' Kept in the form-level intListIndex, which SelectedIndexChanged also updates.
        intListIndex = lstFieldsFromInput.SelectedIndex

        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                ' With no format, the data-type menu entry is hidden rather than shown empty.
                If lstFieldsFromInput.Items(lstFieldsFromInput.SelectedIndex).FieldDataFormat Is Nothing Then
                    cmnuDataType.Visible = False
                Else
                    StrConvertToString = lstFieldsFromInput.Items(lstFieldsFromInput.SelectedIndex).FieldDataFormat.ToString
                    cmnuDataType.Text = "Data Type: " & StrConvertToString
                    cmnuDataType.Visible = True
                End If

                ctxDataFormatChecking.Show(lstFieldsFromInput, New Point(e.X, e.Y))
            Else
                StrConvertToString = lstFieldsFromInput.Items(lstFieldsFromInput.SelectedIndex).FieldName.ToString
                ' Only the name string travels in the drag. This handler does not remove the item
                ' from the list.
                lstFieldsFromInput.DoDragDrop(StrConvertToString, DragDropEffects.Move)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lstFieldsFromInput_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstFieldsFromInput.SelectedIndexChanged
        intListIndex = lstFieldsFromInput.SelectedIndex
    End Sub

    ''' <summary>
    ''' Writes "[name]" into the text box whose label Tag matches the field, ignoring case, or else
    ''' into the first free box. If the box already has text, the name goes in front: "Depth" onto a
    ''' box holding "[Top]" gives "[Depth] [Top]". The item then moves to lstHide and "[Depth]" is
    ''' copied to the clipboard.
    ''' </summary>
    Private Sub lstFieldsFromInput_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstFieldsFromInput.DoubleClick
        Dim blnFindIt As Boolean
        Dim i As Integer
        Dim intPointer As Integer
        Dim strFieldName As String
        Dim strCombine As String

        Try
            If lstFieldsFromInput.SelectedIndex = -1 Then Exit Sub

            strFieldName = lstFieldsFromInput.SelectedItem.FieldName.ToString()
            strCombine = "[" & strFieldName & "]"

            blnFindIt = False

            For i = 0 To pnlLabel.Controls.Count - 1
                If strFieldName.ToLower = pnlLabel.Controls(i).Tag.ToString.ToLower Then
                    blnFindIt = True
                    intPointer = i
                    Exit For
                End If
            Next

            If Not blnFindIt Then
                ' FindCurrentTextIndex returns 0 when no box is free, so in that case the name is
                ' put in front of the first box's text.
                intPointer = FindCurrentTextIndex()
            End If

            If Len(pnlText.Controls(intPointer).Text) = 0 Then
                pnlText.Controls(intPointer).Text = strCombine
            Else
                pnlText.Controls(intPointer).Text = strCombine & " " & pnlText.Controls(intPointer).Text
            End If

            lstHide.Items.Insert(0, lstFieldsFromInput.SelectedItem)
            lstFieldsFromInput.Items.RemoveAt(lstFieldsFromInput.SelectedIndex)
            Clipboard.SetDataObject(strCombine)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Scans pnlText in collection order for the first visible box that is empty or "Null". Because
    ''' it returns 0 both for a hit at index 0 and for no hit, callers cannot tell the two apart.
    ''' </summary>
    Private Function FindCurrentTextIndex() As Integer
        Dim intLastSeq As Integer
        Dim intTempSeq As Integer
        Dim i As Integer

        Try
            intLastSeq = pnlText.Controls.Count - 1
            intTempSeq = 0 ' just set the default value
            For i = 0 To intLastSeq
                ' "Null" counts as empty. Under Option Compare Text, "null" or "NULL" match too.
                ' Boxes hidden for lack of a template field are not used.
                If pnlText.Controls(i).Visible AndAlso (pnlText.Controls(i).Text = "" Or pnlText.Controls(i).Text = "Null") Then
                    intTempSeq = i
                    Return intTempSeq
                End If
            Next
            Return intTempSeq
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Both the button and the menu entry open a template through the same routine.
    ''' </summary>
    Private Sub btnOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        Call OpenFieleMatchingTemplate()
    End Sub

    Private Sub cmnuOpenFieldMatchingFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuOpenFieldMatchingFile.Click
        Call OpenFieleMatchingTemplate()
    End Sub

    ''' <summary>
    ''' Restores a saved matching from the FieldsValidValueList table. "Converted Field" rows refill
    ''' the text box whose label Tag equals FieldName. "Original Field" rows go back into the input
    ''' list. Rows with any other description are ignored.
    ''' </summary>
    Private Sub OpenFieldsSetupTemplate(ByVal strGivenPath As String)
        Dim aDataSet As New DataSet
        Dim aDataTable As New DataTable
        Dim aDataRow As DataRow
        Dim aValueList As clsValidValueList
        Dim i As Integer
        Dim j As Integer
        Dim objXmlReader As XmlTextReader

        Try
            objXmlReader = New XmlTextReader(strGivenPath)
            objXmlReader.XmlResolver = Nothing
            aDataSet.Clear()
            Try
                aDataSet.ReadXml(objXmlReader)
            Finally
                objXmlReader.Close()
            End Try
            aDataTable = aDataSet.Tables.Item("FieldsValidValueList")

            If aDataTable Is Nothing Then
                MessageBox.Show("Your template is invalid", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

            If aDataTable.Rows.Count = 0 Then
                MessageBox.Show("Your template is empty", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

            ' The lists are emptied only after the table checks pass, so a rejected file leaves
            ' the current matching as it was. Clearing lstHide discards the undo history.
            Call FillTextAsNull()
            lstHide.Items.Clear()
            lstFieldsFromInput.Items.Clear()

            For i = 0 To aDataTable.Rows.Count - 1
                aDataRow = aDataTable.Rows(i)
                aValueList = New clsValidValueList()

                ' CStr on a DBNull column throws into the Catch. Rows already processed stay
                ' applied, because the lists were cleared first.
                aValueList.FieldTableName = CStr(aDataRow("FieldTableName"))
                aValueList.FieldName = CStr(aDataRow("FieldName"))
                aValueList.FieldDataFormat = CStr(aDataRow("FieldDataFormat"))
                aValueList.FieldValidValue = CStr(aDataRow("FieldValidValue"))
                aValueList.FieldDescription = CStr(aDataRow("FieldDescription"))
                aValueList.FieldFlag = CBool(aDataRow("FieldFlag"))

                ' Under Option Compare Text, "converted field" in any case also matches.
                If aValueList.FieldDescription = "Converted Field" Then
                    For j = 0 To pnlLabel.Controls.Count - 1
                        ' The first label whose Tag equals the name wins. A name with no matching
                        ' label is dropped without a message.
                        If aValueList.FieldName = pnlLabel.Controls(j).Tag.ToString Then
                            pnlText.Controls(j).Text = aValueList.FieldValidValue
                            ' Replaces the category that LoadUpPropertyFile stored in this Tag
                            ' with the saved data format.
                            pnlText.Controls(j).Tag = aValueList.FieldDataFormat
                            Exit For
                        End If
                    Next
                ElseIf aValueList.FieldDescription = "Original Field" Then
                    lstFieldsFromInput.Items.Add(aValueList)
                    If aValueList.FieldFlag = True Then
                        ' Any flagged original row checks the box. It is never unchecked here, so
                        ' its earlier state stays when no row is flagged.
                        chkKeepTheRest.Checked = True
                    End If
                End If
            Next

            ' Reached only when every row loads. The early Returns and the Catch leave the
            ' auto-pilot settings as they were.
            g_FieldAutoPilot.Enabled = True
            g_FieldAutoPilot.AutoPilotName = "Field"
            g_FieldAutoPilot.AutoPilotPath = strGivenPath

        Catch ex As Exception
            MessageBox.Show("Could not open the file" & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Moves the most recently hidden column back to the top of the input list. Text already
    ''' written into a box by a double-click stays there.
    ''' </summary>
    Private Sub btnUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndo.Click
        Try

            If lstHide.Items.Count = 0 Then Exit Sub

            lstFieldsFromInput.Items.Insert(0, lstHide.Items(0))
            lstHide.Items.RemoveAt(0)

        Catch ex As Exception
            MessageBox.Show("Could not open the file" & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try
    End Sub

#End Region

End Class
