' Lets the user build crosstab row, column and pivot headers by dragging field names from a list
' onto header text boxes, and tracks a scrolling history of status messages.
' LoadUpPropertyFileSimple fills aFieldsNameInOutputFormat from an XML template, and
' PopulateFieldsNameListBox copies those field objects into lstAllFields. A drag starts in
' lstAllFields_MouseDown, which records the item's position in intListIndex; AllTextBox_DragDrop
' then reads that index to set the data-type combo and move the item into lstHide, which
' btnUndo_Click empties again from the top. InsertMessage writes to a circular array that the Back
' and Next status bar panels step through. Option Compare Text makes every "=" string comparison
' below case-insensitive.
Option Compare Text
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.IO
Imports EltaTix
Imports System.Xml

Imports Microsoft.Office.Interop
Imports System.Math

Partial Public Class frmGenericCrossTab
    Inherits System.Windows.Forms.Form


#Region "frmGenericCrossTab Events"

    ''' <summary>
    ''' The link's own caption holds the toggle state: "Set Range" means the row range is open for
    ''' editing and the click locks it; any other caption unlocks it.
    ''' </summary>
    Private Sub lnkSetRow_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSetRow.LinkClicked
        Try
            'Here we know that row was currently set, and then we want button them it all work, and make delete, add not working.


            If lnkSetRow.Text = "Set Range" Then
                ' While the range is locked, rows cannot be added or deleted, so the header text
                ' boxes stay in step with the range that setRow builds.
                btnDeleteRow.Enabled = False
                btnAddRow.Enabled = False

                ' Read-only plus the Control back colour shows txtR2 as locked; the Else branch
                ' restores the Window colour.
                txtR2.ReadOnly = True
                txtR2.BackColor = SystemColors.Control

                lnkSetRow.Text = "Reset Range"
                lnkSetRow.LinkVisited = True

                'setup row text box
                Call setRow()
            Else
                'Here we know that row was reset and now we want to set it as original row.
                btnDeleteRow.Enabled = True
                btnAddRow.Enabled = True

                ' Unlocking restores the editable look but does not undo anything setRow changed.
                txtR2.ReadOnly = False
                txtR2.BackColor = SystemColors.Window

                lnkSetRow.Text = "Set Range"
                lnkSetRow.LinkVisited = False
            End If

        Catch ex As Exception
            Exit Sub
        End Try
    End Sub


    ''' <summary>
    ''' Same caption-driven toggle as the row link, applied to the column buttons and txtC2, with
    ''' setColumn called when locking.
    ''' </summary>
    Private Sub lnkSetColumn_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSetColumn.LinkClicked
        Try
            'Here we know that column was currently set, and then we want button them it all work, and make delete, add not working.
            If lnkSetColumn.Text = "Set Range" Then
                btnDeleteColumn.Enabled = False
                btnAddColumn.Enabled = False

                txtC2.ReadOnly = True
                txtC2.BackColor = SystemColors.Control

                lnkSetColumn.Text = "Reset Range"
                lnkSetColumn.LinkVisited = True

                'setup column text box
                Call setColumn()
            Else
                'Here we know that column was reset and now we want to set it as original column.
                btnDeleteColumn.Enabled = True
                btnAddColumn.Enabled = True

                txtC2.ReadOnly = False
                txtC2.BackColor = SystemColors.Window

                lnkSetColumn.Text = "Set Range"
                lnkSetColumn.LinkVisited = False
            End If


        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Toggles only txtD2; unlike the row and column links, there are no buttons to disable and no
    ''' setup routine is called when the range is locked.
    ''' </summary>
    Private Sub lnkSetData_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSetData.LinkClicked
        Try
            'Here we know that Data was currently set, and then we want button them it all work, and make delete, add not working.

            If lnkSetData.Text = "Set Range" Then
                txtD2.ReadOnly = True
                txtD2.BackColor = SystemColors.Control

                lnkSetData.Text = "Reset Range"
                lnkSetData.LinkVisited = True

                ' Leaves early after locking; the Else branch is the only other path.
                Exit Sub
            Else
                'Here we know that Data was reset and now we want to set it as original Data.
                txtD2.ReadOnly = False
                txtD2.BackColor = SystemColors.Window

                lnkSetData.Text = "Set Range"
                lnkSetData.LinkVisited = False
            End If

        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' lstHide works as a stack with the newest hidden field at index 0, because
    ''' AllTextBox_DragDrop inserts there, so each click restores the most recently dropped field to
    ''' the top of lstAllFields.
    ''' </summary>
    Private Sub btnUndo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUndo.Click
        Try
            'Put last hiden field back
            If lstHide.Items.Count = 0 Then Exit Sub

            ' The item is inserted before it is removed, so the same field object moves between
            ' the lists and is never copied.
            lstAllFields.Items.Insert(0, lstHide.Items.Item(0))
            lstHide.Items.RemoveAt(0)


        Catch ex As Exception
            MessageBox.Show("Could not open the file" & vbNewLine & Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Selects the item under the cursor and starts a Move drag that carries only the field name as
    ''' text; the dropped object itself is found later through intListIndex.
    ''' </summary>
    Private Sub lstAllFields_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstAllFields.MouseDown
        Dim strData As String
        Try
            lstAllFields.Focus()
            ' IndexFromPoint returns -1 when the click lands below the last item; in that case the
            ' next lines select the last item instead, so clicking empty space in a 3-item list
            ' selects index 2.
            lstAllFields.SelectedIndex() = lstAllFields.IndexFromPoint(New Point(e.X, e.Y))

            If lstAllFields.SelectedIndex() = -1 AndAlso lstAllFields.Items.Count > 0 Then
                lstAllFields.SelectedIndex() = lstAllFields.Items.Count - 1
            End If


        Catch ex As Exception
        End Try

        If lstAllFields.SelectedIndex() = -1 Then Exit Sub
        If lstAllFields.Items.Count = 0 Then Exit Sub
        ' A double click does not start a drag.
        If e.Clicks = 2 Then Exit Sub

        ' AllTextBox_DragDrop has no other way to know which list item was dragged, so this index
        ' must be set before DoDragDrop.
        intListIndex = lstAllFields.SelectedIndex

        Try

            If e.Button = MouseButtons.Left Then

                ' check to see if they clicked on an item or if the listbox is empty
                ' if not enabled the drag
                strData = lstAllFields.Items(lstAllFields.SelectedIndex()).FieldName.ToString()
                ' Items are clsTableField objects, so FieldName is read late-bound. DoDragDrop
                ' does not return until the drop finishes, so the drop handler runs while
                ' intListIndex still points at this item.
                lstAllFields.DoDragDrop(strData, System.Windows.Forms.DragDropEffects.Move)

            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lstAllFields_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAllFields.SelectedIndexChanged
        ' Keeps intListIndex current when the selection changes without a mouse-down, for example
        ' from the keyboard.
        intListIndex = lstAllFields.SelectedIndex
    End Sub


    ''' <summary>
    ''' There is no Handles clause, so this runs only for controls whose DragDrop event is attached
    ''' with AddHandler. It writes the dropped field name into the target, sets the matching
    ''' data-type combo to the field's type, and then moves the dragged item from lstAllFields to
    ''' the top of lstHide.
    ''' </summary>
    Private Sub AllTextBox_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Dim intRowOrCol As Integer
        Dim intControlIndex As Integer

        Dim strFieldDataType As String
        Dim strComboName As String
        Dim strComboboxname As String

        Dim col As System.Windows.Forms.ComboBox
        Dim row As System.Windows.Forms.ComboBox
        Dim pivot As System.Windows.Forms.ComboBox

        Dim strSender As String

        Try
            If sender.Text Is Nothing Then Exit Sub

            strSender = CStr(sender.Text)
            ' An empty box, or one still showing a placeholder whose first 10 characters are
            ' "Field_Name" or whose characters 2 to 10 are "New_Field", is replaced. Anything else
            ' is appended after a space, so a box holding "Age" that receives "Sex" becomes "Age
            ' Sex".
            If Len(strSender) = 0 OrElse (Len(strSender) >= 10 AndAlso (Mid(strSender, 1, 10).ToUpper = "Field_Name".ToUpper OrElse Mid(strSender, 2, 9).ToUpper = "New_Field".ToUpper)) Then
                sender.Text() = e.Data.GetData(DataFormats.Text).ToString
            Else
                sender.Text() = strSender & " " & e.Data.GetData(DataFormats.Text).ToString
            End If

            ' The type comes from the list item at intListIndex, which lstAllFields_MouseDown
            ' recorded, and not from the drag data.
            strFieldDataType = lstAllFields.Items(intListIndex).FieldDataType.ToString

            strComboName = sender.name.ToString

            ' Builds the companion combo name from the target's first letter plus "New_DataType"
            ' plus a suffix. InStr searches for the control name inside the literal
            ' "New_Field_Name"; for a longer name such as "CNew_Field_Name3" it returns 0, so Mid
            ' starts at character 16 and the result is "CNew_DataType3".
            strComboboxname = Mid(strComboName, 1, 1) & "New_DataType" & Mid(strComboName, InStr("New_Field_Name", strComboName) + 16)

            intRowOrCol = 0
            ' -1 marks "no combo found"; in that case no combo is changed, but the text and list
            ' updates still happen.
            intControlIndex = -1

            'find column that is drop at and set data type.
            If Mid(strComboName, 1, 1).ToUpper = "C" Then
                ' A leading "C" means a column target, so only tlpColumn's controls are searched,
                ' by case-insensitive name.
                For intRowOrCol = 0 To tlpColumn.Controls.Count - 1
                    If tlpColumn.Controls(intRowOrCol).Name.ToUpper = strComboboxname.ToUpper Then
                        intControlIndex = intRowOrCol
                        Exit For
                    End If
                Next

                If intControlIndex >= 0 Then
                    col = CType(tlpColumn.Controls(intControlIndex), System.Windows.Forms.ComboBox)
                    ' Passes the dragged field's data type together with the located column combo
                    ' box.
                    SetComboBoxSelectIndex(strFieldDataType, col)
                End If
            End If

            'find row that is drop at and set data type.
            If Mid(strComboName, 1, 1).ToUpper = "R" Then
                ' A leading "R" means a row target, so only tlpRow's controls are searched.
                For intRowOrCol = 0 To tlpRow.Controls.Count - 1
                    If tlpRow.Controls(intRowOrCol).Name.ToUpper = strComboboxname.ToUpper Then
                        intControlIndex = intRowOrCol
                        Exit For
                    End If
                Next

                If intControlIndex >= 0 Then
                    row = CType(tlpRow.Controls(intControlIndex), System.Windows.Forms.ComboBox)
                    SetComboBoxSelectIndex(strFieldDataType, row)
                End If
            End If

            'find pivot that is drop at and set data type.
            If Mid(strComboName, 1, 1).ToUpper = "P" Then
                ' A leading "P" means a pivot target, so only tlpPivot's controls are searched.
                For intRowOrCol = 0 To tlpPivot.Controls.Count - 1
                    If tlpPivot.Controls(intRowOrCol).Name.ToUpper = strComboboxname.ToUpper Then
                        intControlIndex = intRowOrCol
                        Exit For
                    End If
                Next

                If intControlIndex >= 0 Then
                    pivot = CType(tlpPivot.Controls(intControlIndex), System.Windows.Forms.ComboBox)
                    SetComboBoxSelectIndex(strFieldDataType, pivot)
                End If
            End If

            'Hide an item that is dropped in. put drop item on hide list.
            lstHide.Items.Insert(0, lstAllFields.Items(intListIndex))

            'remove an item dropped on all list after it has been added to selected list and hide list.
            lstAllFields.Items.RemoveAt(intListIndex)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub AllTextBox_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs)
        ' Accepts every drag as a Move whatever the data format; without a non-None effect, the
        ' DragDrop event would not be raised.
        e.Effect = DragDropEffects.Move
    End Sub

    '////////////////////////////////////////////////////////////////////////
    '/// load up property file
    '////////////////////////////////////////////////////////////////////////

    Private Function LoadUpPropertyFileSimple(ByVal strGivenPath As String) As Boolean
        ' Returns False for an empty or missing path, a file without a
        ' "FieldsDefinationAndSelection" table, a table with fewer than two rows, or any
        ' exception. Otherwise it replaces the contents of aFieldsNameInOutputFormat with one
        ' clsTableField per usable row and returns True.
        Dim dsPropertyDataSet As DataSet

        Dim dtPropertyDataTable As DataTable
        Dim drRow As DataRow

        Dim objField As clsTableField

        If Len(strGivenPath) = 0 Or System.IO.File.Exists(strGivenPath) = False Then
            Return False
        End If

        Dim xrXmlReader As XmlTextReader

        Dim strFieldName As String
        Dim strDisplayName As String
        Dim strFieldDescription As String


        Dim intRowIndex As Integer
        Dim strFinalInfor As String

        Try
            xrXmlReader = New XmlTextReader(strGivenPath)
            ' With no resolver, the reader does not fetch external resources referenced by the
            ' XML.
            xrXmlReader.XmlResolver = Nothing

            dsPropertyDataSet = New DataSet
            dtPropertyDataTable = New DataTable

            dsPropertyDataSet.Clear()
            dsPropertyDataSet.ReadXml(xrXmlReader)
            dtPropertyDataTable = dsPropertyDataSet.Tables("FieldsDefinationAndSelection")
            xrXmlReader.Close()
            If dtPropertyDataTable Is Nothing = True Then
                MessageBox.Show("Wrong template format" & vbNewLine & strGivenPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                LoadUpPropertyFileSimple = False
                Exit Function
            End If

            ' A table with one row or none is rejected, so at least two rows are needed before any
            ' field is read.
            If dtPropertyDataTable.Rows.Count <= 1 Then
                MessageBox.Show("Wrong template format" & vbNewLine & strGivenPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                LoadUpPropertyFileSimple = False
                Exit Function
            End If

            ' Row 0 supplies the table name and description for the status bar, yet the loop below
            ' also starts at 0, so row 0 becomes a field too when its FieldName is filled.
            strFinalInfor = "Table" & " [" & dtPropertyDataTable.Rows(0).Item("TableName").ToString & "]: " & dtPropertyDataTable.Rows(0).Item("TableDescription").ToString
            Call InsertMessage(strFinalInfor, False)

            ' The old field list is cleared only after the format checks pass, so a rejected file
            ' leaves the previous fields in place.
            aFieldsNameInOutputFormat.Clear()

            For intRowIndex = 0 To dtPropertyDataTable.Rows.Count - 1
                drRow = dtPropertyDataTable.Rows(intRowIndex)
                objField = New clsTableField(False)

                ' Rows with no FieldName are skipped silently.
                If drRow.Item("FieldName") Is Nothing OrElse IsDBNull(drRow.Item("FieldName")) Then Continue For
                strFieldName = CStr(drRow.Item("FieldName"))

                strDisplayName = CStr(drRow.Item("DisplayName"))

                strFieldDescription = CStr("[" & strFieldName & "]: " & drRow.Item("FieldDescription"))

                'Add necessary information to clsTableFields
                objField.FieldName = strFieldName


                ' The reserved names are refused with a warning and left out of the list, and
                ' loading continues with the next row.
                If strFieldName.ToUpper = "systemFlag".ToUpper Or strFieldName.ToUpper = "QAFlag".ToUpper Then
                    MessageBox.Show("[systemFlag] and [QAFlag] are system reserved fields, please change your field name to other name.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    ' With no FieldDataType the field defaults to TEXT with format "255".
                    ' FieldDataFormat is read only when a type is present, so a type without a
                    ' format leaves the format unset.
                    If drRow.Item("FieldDataType") Is Nothing OrElse IsDBNull(drRow.Item("FieldDataType")) Then
                        objField.FieldDataType = "TEXT"
                        objField.FieldDataFormat = "255"
                    Else
                        objField.FieldDataType = CStr(drRow.Item("FieldDataType"))

                        If drRow.Item("FieldDataFormat") Is Nothing OrElse IsDBNull(drRow.Item("FieldDataFormat")) Then
                            'nothing
                        Else
                            objField.FieldDataFormat = CStr(drRow.Item("FieldDataFormat"))
                        End If
                    End If

                    If drRow.Item("FieldCategory") Is Nothing OrElse IsDBNull(drRow.Item("FieldCategory")) Then
                    Else
                        objField.FieldCategory = CStr(drRow.Item("FieldCategory"))
                    End If

                    aFieldsNameInOutputFormat.Add(objField)
                End If

            Next

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Closes the reader here as well, because an exception thrown inside ReadXml skips the
            ' Close call in the Try block.
            If xrXmlReader IsNot Nothing Then xrXmlReader.Close()
            LoadUpPropertyFileSimple = False
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Copies the clsTableField objects themselves into lstAllFields, so the drag handlers can read
    ''' FieldName and FieldDataType from the items.
    ''' </summary>
    Private Sub PopulateFieldsNameListBox()

        Dim intRowCount As Integer
        Try

            ' An empty field collection returns before the Clear, leaving the list's current items
            ' untouched.
            If aFieldsNameInOutputFormat.Count = 0 Then Exit Sub

            lstAllFields.Items.Clear()

            For intRowCount = 0 To aFieldsNameInOutputFormat.Count - 1
                lstAllFields.Items.Add(aFieldsNameInOutputFormat(intRowCount))
            Next

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub

        End Try
    End Sub

    ''' <summary>
    ''' DrawItem is raised only for owner-drawn panels. While stpMessage is owner-drawn,
    ''' ProgressBar1 is laid exactly over it; once InsertMessage switches the panel to Text style,
    ''' this stops happening.
    ''' </summary>
    Private Sub StatusBar1_DrawItem(ByVal sender As Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles StatusBar1.DrawItem
        If sbdevent.Panel Is stpMessage Then
            Dim r As New Rectangle( _
            sbdevent.Bounds.X, sbdevent.Bounds.Y, _
            sbdevent.Bounds.Width, sbdevent.Bounds.Height)
            ProgressBar1.Bounds = r
        End If
    End Sub

    ''' <summary>
    ''' Back and Next step through the message history. The Front panel opens the folder containing
    ''' InternalDatabasePath through the shell, if that folder exists. Clicks on Options and Message
    ''' do nothing.
    ''' </summary>
    Private Sub StatusBar1_PanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick

        'Message
        If e.StatusBarPanel Is stpBack Then
            ShowLastMessage()
        End If

        If e.StatusBarPanel Is stpNext Then
            ShowNextMessage()
        End If

        If e.StatusBarPanel Is stpOptions Then
        End If

        If e.StatusBarPanel Is stpMessage Then
        End If
        If e.StatusBarPanel Is stpFront Then
            If Len(InternalDatabasePath) > 0 Then
                Dim strPath As String
                strPath = Path.GetDirectoryName(InternalDatabasePath)

                If System.IO.Directory.Exists(strPath) Then
                    Process.Start(strPath)
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' strAllMsgs is a ring buffer. intAllMsgCount is the next slot to write and intMsgIndex is the
    ''' slot shown. Error messages get a running number that keeps rising for the life of the form,
    ''' for example "Error (3): ...".
    ''' </summary>
    Private Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
        'Check we are in range
        If intAllMsgCount > UBound(strAllMsgs) Then
            ' Mod is evaluated before the subtraction. The count only ever passes UBound by one,
            ' so with UBound 99 a count of 100 becomes (100 Mod 99) - 1 = 0 and writing wraps to
            ' the first slot.
            intAllMsgCount = intAllMsgCount Mod UBound(strAllMsgs) - 1
        End If

        'Save the message and record it position in the Error collections 
        If blnIsItAError Then
            intErrMsgCount = intErrMsgCount + 1
            strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage
        Else
            strAllMsgs(intAllMsgCount) = strGivenMessage
        End If

        'Display the message in the status bar
        stpMessage.Style = StatusBarPanelStyle.Text
        stpMessage.Text = strAllMsgs(intAllMsgCount)
        ' Pointing the display index at the newest message makes Back and Next start from it.
        intMsgIndex = intAllMsgCount    'record Display Position

        'Increment the AllMessages Position
        intAllMsgCount = intAllMsgCount + 1
    End Sub

    ''' <summary>
    ''' Steps back one slot, wrapping from 0 to the last slot. If that slot is Nothing or empty the
    ''' display stays where it is, so before the buffer has wrapped, Back stops at the oldest
    ''' message.
    ''' </summary>
    Private Sub ShowLastMessage()
        Dim intCounter As Integer
        intCounter = intMsgIndex

        If intCounter = 0 Then
            intCounter = UBound(strAllMsgs)
        Else
            intCounter = intCounter - 1
        End If

        If strAllMsgs(intCounter) Is Nothing Then
            Exit Sub
        End If

        If Len(strAllMsgs(intCounter)) = 0 Then
            Exit Sub
        Else
            stpMessage.Text = strAllMsgs(intCounter)
            intMsgIndex = intCounter
        End If
    End Sub

    ''' <summary>
    ''' Steps forward one slot, wrapping from the last slot to 0. Before the buffer has filled, the
    ''' slot after the newest message is empty, so Next stops there.
    ''' </summary>
    Private Sub ShowNextMessage()
        Dim intCounter As Integer
        intCounter = intMsgIndex

        If intCounter = UBound(strAllMsgs) Then
            intCounter = 0
        Else
            intCounter = intCounter + 1
        End If

        If strAllMsgs(intCounter) Is Nothing Then
            Exit Sub
        End If

        If Len(strAllMsgs(intCounter)) = 0 Then
            Exit Sub
        Else
            stpMessage.Text = strAllMsgs(intCounter)
            intMsgIndex = intCounter
        End If
    End Sub

    ''' <summary>
    ''' Loads a setup file into aAllCrosstabDataFieldList. ApplySetup and the status message run
    ''' only when OpenValidValueListTemplate returns True, and any exception ends the handler
    ''' without a message.
    ''' </summary>
    Private Sub btnOpenSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpenSetup.Click

        Dim strOldPath As String

        Try

            With OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open the Row/Column header Setup file"
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If OpenFileDialog1.ShowDialog <> DialogResult.OK Then
                Exit Sub
            End If

            ' The full path is resolved and checked before ResetCurrentDirectory_AfterFileReturned
            ' is called, so the load uses the location the dialog actually returned.
            strOldPath = Path.GetFullPath(OpenFileDialog1.FileName)

            If Not File.Exists(strOldPath) Then
                Exit Sub
            End If

            ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)

            If OpenValidValueListTemplate(strOldPath, aAllCrosstabDataFieldList, False) = True Then
                ApplySetup()
                Call InsertMessage("Opened template: " & strOldPath, False)
            End If

        Catch ex As Exception
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' FinalCheck must pass before the dialog is shown at all. The success box and the status
    ''' history entry appear only when SaveValidValueListCollection returns True, and exceptions are
    ''' reported in a message box.
    ''' </summary>
    Private Sub btnSaveSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveSetup.Click
        Dim strExportingPath As String

        Try

            If Not FinalCheck() Then
                Exit Sub
            End If

            With SaveFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Save the current CrossTab Row/Column/Pivot Setup As"
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""  'only care about the directory
            End With

            If SaveFileDialog1.ShowDialog <> DialogResult.OK Then
                Exit Sub
            End If

            ' Called with the chosen file name before the full path is resolved for the save.
            ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)

            strExportingPath = Path.GetFullPath(SaveFileDialog1.FileName)

            If SaveValidValueListCollection(aAllCrosstabDataFieldList, True, strExportingPath) = True Then
                MessageBox.Show("Current crossTab Row/Column/Pivot setup was saved successfully.", "Export", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Call InsertMessage("Current crossTab Row/Column/Pivot setup was saved as " & strExportingPath, False)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
