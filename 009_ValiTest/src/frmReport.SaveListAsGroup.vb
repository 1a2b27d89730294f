' Handles the report form's context-menu commands for copying the location list to the clipboard,
' saving the contents of a list box as an XML group file, and finding a library location that
' matches the selected database location. Each save handler builds a dialog title from whichever
' matched/all/unmatched option button is checked. It then passes its list box to a save routine,
' which rejects an empty list, asks for a path through the shared SaveFileDialog1, copies the
' items into an ArrayList and hands them to a writer. Success is reported through InsertMessage
' and appended to rtfLog. Option Compare Text makes =, <> and InStr ignore case throughout the
' file.
Option Compare Text

Imports MathParser

Imports System.Data.OleDb

Imports excel = Microsoft.Office.Interop.Excel

Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

#Region "Copy To Clipboard"

    ''' <summary>
    ''' Joins every item of lstLocationFromDB into one string separated by CRLF, with no trailing
    ''' break. For example, items A, B and C become "A" CRLF "B" CRLF "C". The string goes on the
    ''' system clipboard, and then a message naming the active filter is logged.
    ''' </summary>
    Private Sub cmnuCopyToClipboard_L_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuCopyToClipboard_L.Click
        Try
            Dim i As Integer
            Dim strTemp As String
            Dim strMessage As String

            ' Item 0 is read below to seed the string, so an empty list must leave before that
            ' point; it does so without any message.
            If lstLocationFromDB.Items.Count = 0 Then Exit Sub

            ' Each If overwrites the message, so the last checked option wins; if none is checked,
            ' an empty message is logged.
            strMessage = ""
            If optShowML_DB.Checked Then strMessage = "Copy matched Locations to system clipboard"
            If optShowAllL_DB.Checked Then strMessage = "Copy all Locations to system clipboard"
            If optShowUML_DB.Checked Then strMessage = "Copy unmatched Locations to system clipboard"

            ' Seeding with the first item and prefixing CRLF only for later items keeps separators
            ' between items and none at either end.
            strTemp = lstLocationFromDB.Items.Item(0).ToString
            For i = 1 To lstLocationFromDB.Items.Count - 1
                strTemp = strTemp & vbCrLf & lstLocationFromDB.Items.Item(i).ToString
            Next
            ' SetDataObject with a plain string places text on the clipboard; the log line is
            ' written only after this call returns.
            Clipboard.SetDataObject(strTemp)

            InsertMessage(strMessage, False)
        Catch ex As Exception
            ' Any failure here, including a clipboard access error, is shown in a message box
            ' instead of propagating out of the click handler.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same join-and-copy flow as the database version, but it reads lstLocationFromLib and chooses
    ''' its message from the library option buttons.
    ''' </summary>
    Private Sub cmnuCopyToClipboard_L_Library_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuCopyToClipboard_L_Library.Click
        Try
            Dim i As Integer
            Dim strTemp As String
            Dim strMessage As String

            ' The library list is also read from index 0, so an empty list exits quietly.
            If lstLocationFromLib.Items.Count = 0 Then Exit Sub

            strMessage = ""
            If optShowML_Lib.Checked Then strMessage = "Copy matched Locations to system clipboard"
            If optShowAllL_Lib.Checked Then strMessage = "Copy all Locations to system clipboard"
            If optShowUML_Lib.Checked Then strMessage = "Copy unmatched Locations to system clipboard"

            strTemp = lstLocationFromLib.Items.Item(0).ToString
            For i = 1 To lstLocationFromLib.Items.Count - 1
                strTemp = strTemp & vbCrLf & lstLocationFromLib.Items.Item(i).ToString
            Next
            Clipboard.SetDataObject(strTemp)

            InsertMessage(strMessage, False)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Group Valid Value List"
    ''' <summary>
    ''' Chooses the save-dialog title from the database value-list filter options. The title stays
    ''' empty when no option is checked. Exceptions here are swallowed, while errors inside the save
    ''' itself are reported by SaveListItemAsGroup_VVL.
    ''' </summary>
    Private Sub cmnuSaveGroupVVL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSaveGroupVVL.Click
        Try
            Dim strTemp As String = ""

            If optShowM_DB.Checked = True Then
                strTemp = "Save matched items as a new Valid Value List File"
            End If
            If optShowAll_DB.Checked = True Then
                strTemp = "Save all items as a new Valid Value List File"
            End If
            If optShowUM_DB.Checked = True Then
                strTemp = "Save unmatched items as a new Valid Value List File"
            End If

            ' Passes the database value list box itself, so the saved file holds exactly the items
            ' currently displayed under the active filter.
            SaveListItemAsGroup_VVL(lstAllValuesFromDB, strTemp)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Library counterpart of the value-list save; the title comes from the VVL library options and
    ''' the items from lstFieldValueFromVVLLib.
    ''' </summary>
    Private Sub cmnuSaveGroupVVL_Library_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSaveGroupVVL_Library.Click
        Try
            Dim strTemp As String = ""

            If optShowMVVL_Lib.Checked = True Then
                strTemp = "Save matched items as a new Valid Value List File"
            End If
            If optShowAllVVL_Lib.Checked = True Then
                strTemp = "Save all items as a new Valid Value List File"
            End If
            If optShowUMVVL_Lib.Checked = True Then
                strTemp = "Save unmatched items as a new Valid Value List File"
            End If

            SaveListItemAsGroup_VVL(lstFieldValueFromVVLLib, strTemp)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Saves every item of the given list box as a value-list XML file. The order is: empty check,
    ''' file dialog, directory reset, copy to ArrayList, then SaveValidValueListCollection. A
    ''' cancelled dialog or a False result from the writer leaves the log untouched.
    ''' </summary>
    Private Sub SaveListItemAsGroup_VVL(ByVal lstGivenListBox As ListBox, ByVal strGivenMsg As String)
        Try
            If lstGivenListBox.Items.Count = 0 Then
                ' An empty list is treated as a user error and stops before the dialog opens, so
                ' no file is created.
                MessageBox.Show("The current Value List is empty.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' SaveFileDialog1 is shared by every save routine in this file, so each call sets all
            ' relevant properties again rather than relying on earlier values.
            With SaveFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = strGivenMsg
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                ' Clearing FileName stops the previous save's path from being offered as the
                ' default name.
                .FileName = ""
            End With

            ' Any result other than OK, such as Cancel, returns without writing anything.
            If SaveFileDialog1.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub

            ' Runs right after the dialog returns and before the chosen path is used for saving.
            ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)
            Dim strValueListGroupFilePath As String = SaveFileDialog1.FileName

            Dim myAL As New ArrayList
            myAL.Clear()

            ' Items are copied as objects in display order, so the writer receives whatever item
            ' type the list box holds, not their ToString text.
            For I As Integer = 0 To lstGivenListBox.Items.Count - 1
                myAL.Add(lstGivenListBox.Items(I))
            Next

            ' Success messages are written only when the writer returns True; a False result ends
            ' silently here.
            If SaveValidValueListCollection(myAL, True, strValueListGroupFilePath) Then
                InsertMessage("Valid Value List saved as : " & strValueListGroupFilePath, False)
                ' The rtfLog entry begins with CRLF and a dash, so each save appears as its own
                ' line below the existing log text.
                rtfLog.Text &= vbCrLf & " - Valid Value List saved as : " & strValueListGroupFilePath
            End If

        Catch ex As Exception
            ' Exceptions raised by the writer or the dialog are shown with the error text under a
            ' caption that includes the error number.
            MessageBox.Show("Could not save the Valid Value List " & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Group Unit/Medium List"
    ''' <summary>
    ''' Builds the title from the database unit/medium options and saves lstUnitsFromDB; the title
    ''' is empty when no option is checked, and exceptions are swallowed.
    ''' </summary>
    Private Sub cmnuSaveGroupU_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSaveGroupU.Click
        Try
            Dim strTemp As String = ""

            If optShowMU_DB.Checked = True Then
                strTemp = "Save matched units/medium as a new Valid Value List File"
            End If
            If optShowAllU_DB.Checked = True Then
                strTemp = "Save all units/medium as a new Valid Value List File"
            End If
            If optShowUMU_DB.Checked = True Then
                strTemp = "Save unmatched units/medium as a new Valid Value List File"
            End If

            ' Delegates to the unit/medium save routine, which only differs from the value-list
            ' one in its messages.
            SaveListItemAsGroup_U(lstUnitsFromDB, strTemp)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Library counterpart that takes its title from the _Lib unit options and saves
    ''' lstUnitsFromLib.
    ''' </summary>
    Private Sub cmnuSaveGroupU_Library_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSaveGroupU_Library.Click
        Try
            Dim strTemp As String = ""

            If optShowMU_Lib.Checked = True Then
                strTemp = "Save matched units/medium as a new Valid Value List File"
            End If
            If optShowAllU_Lib.Checked = True Then
                strTemp = "Save all units/medium as a new Valid Value List File"
            End If
            If optShowUMU_Lib.Checked = True Then
                strTemp = "Save unmatched units/medium as a new Valid Value List File"
            End If

            SaveListItemAsGroup_U(lstUnitsFromLib, strTemp)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same flow as SaveListItemAsGroup_VVL, with unit/medium wording. An empty list is rejected
    ''' before the dialog opens, and a cancel writes nothing.
    ''' </summary>
    Private Sub SaveListItemAsGroup_U(ByVal lstGivenListBox As ListBox, ByVal strGivenMsg As String)
        Try
            If lstGivenListBox.Items.Count = 0 Then
                MessageBox.Show("The current Unit/Medium List is empty.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' The shared dialog is fully reset here too, so settings left by another save routine
            ' do not carry over.
            With SaveFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = strGivenMsg
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            ' Cancel exits before the directory reset and before anything is written.
            If SaveFileDialog1.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub

            ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)
            Dim strValueListGroupFilePath As String = SaveFileDialog1.FileName

            Dim myAL As New ArrayList
            myAL.Clear()

            ' Copies the unit/medium items as objects in their displayed order.
            For I As Integer = 0 To lstGivenListBox.Items.Count - 1
                myAL.Add(lstGivenListBox.Items(I))
            Next

            ' Units are written with the same SaveValidValueListCollection call and arguments as
            ' value lists, so both produce the same file shape.
            If SaveValidValueListCollection(myAL, True, strValueListGroupFilePath) Then
                InsertMessage("Units/Medium Group saved as :" & strValueListGroupFilePath, False)
                rtfLog.Text &= vbCrLf & " - Units/Medium Group saved as :" & strValueListGroupFilePath
            End If

        Catch ex As Exception
            MessageBox.Show("Could not save the Units Group " & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Group Qualifier List"
    ''' <summary>
    ''' Builds the title from the database qualifier/DL options and saves lstQualifierFromDB; the
    ''' title is empty when no option is checked.
    ''' </summary>
    Private Sub cmnuSaveGroupQ_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSaveGroupQ.Click
        Try
            Dim strTemp As String = ""

            If optShowMQ_DB.Checked = True Then
                strTemp = "Save matched Qualifier/DL as a new Valid Value List File"
            End If
            If optShowAllQ_DB.Checked = True Then
                strTemp = "Save all Qualifier/DL as a new Valid Value List File"
            End If
            If optShowUMQ_DB.Checked = True Then
                strTemp = "Save unmatched Qualifier/DL as a new Valid Value List File"
            End If

            SaveListItemAsGroup_Q(lstQualifierFromDB, strTemp)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Saves lstPresetQDL under a fixed title, because this list has no matched/all/unmatched
    ''' options to pick from.
    ''' </summary>
    Private Sub cmnuSaveGroupQ_List_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSaveGroupQ_List.Click
        Try
            Dim strTemp As String = "Save selected Qualifier/DL as a new Valid Value List File"

            SaveListItemAsGroup_Q(lstPresetQDL, strTemp)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Library counterpart that takes its title from the _Lib qualifier options and saves
    ''' lstQualifierFromLib.
    ''' </summary>
    Private Sub cmnuSaveGroupQ_Library_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSaveGroupQ_Library.Click
        Try
            Dim strTemp As String = ""

            If optShowMQ_Lib.Checked = True Then
                strTemp = "Save matched Qualifier/DL as a new Valid Value List File"
            End If
            If optShowAllQ_Lib.Checked = True Then
                strTemp = "Save all Qualifier/DL as a new Valid Value List File"
            End If
            If optShowUMQ_Lib.Checked = True Then
                strTemp = "Save unmatched Qualifier/DL as a new Valid Value List File"
            End If

            SaveListItemAsGroup_Q(lstQualifierFromLib, strTemp)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Qualifier/DL version of the shared save flow: empty check, dialog, directory reset, item
    ''' copy, then the value-list writer.
    ''' </summary>
    Private Sub SaveListItemAsGroup_Q(ByVal lstGivenListBox As ListBox, ByVal strGivenMsg As String)
        Try
            If lstGivenListBox.Items.Count = 0 Then
                MessageBox.Show("The current Qualifier/DL List is empty.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            With SaveFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = strGivenMsg
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            ' Cancel leaves without writing or logging.
            If SaveFileDialog1.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub

            ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)
            Dim strValueListGroupFilePath As String = SaveFileDialog1.FileName

            Dim myAL As New ArrayList
            myAL.Clear()

            ' All items are copied regardless of selection, so the file holds the full displayed
            ' list.
            For I As Integer = 0 To lstGivenListBox.Items.Count - 1
                myAL.Add(lstGivenListBox.Items(I))
            Next

            ' Qualifiers are also written through SaveValidValueListCollection, the same writer
            ' used for value lists and units.
            If SaveValidValueListCollection(myAL, True, strValueListGroupFilePath) Then
                InsertMessage("Qualifier/DL Group saved as :" & strValueListGroupFilePath, False)
                rtfLog.Text &= vbCrLf & " - Qualifier/DL Group saved as :" & strValueListGroupFilePath
            End If

        Catch ex As Exception
            MessageBox.Show("Could not save the Qualifier Group " & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Group Parameter List"
    ''' <summary>
    ''' Builds the title from the database parameter options and saves lstParameterFromDB;
    ''' exceptions are swallowed here.
    ''' </summary>
    Private Sub cmnuSaveGroupP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSaveGroupP.Click
        Try
            Dim strTemp As String = ""

            If optShowMP_DB.Checked = True Then
                strTemp = "Save matched parameter as a new Parameter Group"
            End If
            If optShowAllP_DB.Checked = True Then
                strTemp = "Save all parameter as a new Parameter Group"
            End If
            If optShowUMP_DB.Checked = True Then
                strTemp = "Save unmatched parameter as a new Parameter Group"
            End If

            SaveListItemAsGroup_P(lstParameterFromDB, strTemp)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Library counterpart that reads the parameter library options (including optShowALLP_Lib) and
    ''' saves lstParameterFromLib.
    ''' </summary>
    Private Sub cmnuSaveGroupP_Library_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSaveGroupP_Library.Click
        Try
            Dim strTemp As String = ""

            If optShowMP_Lib.Checked = True Then
                strTemp = "Save matched parameter as a new Parameter Group"
            End If
            If optShowALLP_Lib.Checked = True Then
                strTemp = "Save all parameter as a new Parameter Group"
            End If
            If optShowUMP_Lib.Checked = True Then
                strTemp = "Save unmatched parameter as a new Parameter Group"
            End If

            SaveListItemAsGroup_P(lstParameterFromLib, strTemp)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same dialog and copy steps as the value-list routines, but the items go to
    ''' SaveParameterGroupSingle, which writes a parameter group rather than a value list.
    ''' </summary>
    Private Sub SaveListItemAsGroup_P(ByVal lstGivenListBox As ListBox, ByVal strGivenMsg As String)
        Try
            If lstGivenListBox.Items.Count = 0 Then
                MessageBox.Show("The current parameter list is empty.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            With SaveFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = strGivenMsg
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            ' Cancel returns before the directory reset and before any save.
            If SaveFileDialog1.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub

            ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)
            Dim strValueListGroupFilePath As String = SaveFileDialog1.FileName

            Dim myAL As New ArrayList
            myAL.Clear()

            For I As Integer = 0 To lstGivenListBox.Items.Count - 1
                myAL.Add(lstGivenListBox.Items(I))
            Next

            ' The log is written only when SaveParameterGroupSingle reports success.
            If SaveParameterGroupSingle(myAL, True, strValueListGroupFilePath) Then
                InsertMessage("Parameter Group saved as :" & strValueListGroupFilePath, False)
                rtfLog.Text &= vbCrLf & " - Parameter Group saved as :" & strValueListGroupFilePath
            End If

        Catch ex As Exception
            MessageBox.Show("Could not save the Parameter Group " & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Group Location List"

    ''' <summary>
    ''' Builds the title from the database location options and saves lstLocationFromDB as a
    ''' location group.
    ''' </summary>
    Private Sub cmnuSaveGroupL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSaveGroupL.Click
        Try
            Dim strTemp As String = ""

            If optShowML_DB.Checked = True Then
                strTemp = "Save matched Locations as a new Location Group"
            End If
            If optShowAllL_DB.Checked = True Then
                strTemp = "Save all Locations as a new Location Group"
            End If
            If optShowUML_DB.Checked = True Then
                strTemp = "Save unmatched Locations as a new Location Group"
            End If

            SaveListItemAsGroup_L(lstLocationFromDB, strTemp)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Library counterpart that takes its title from the _Lib location options and saves
    ''' lstLocationFromLib.
    ''' </summary>
    Private Sub cmnuSaveGroupL_Library_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSaveGroupL_Library.Click
        Try
            Dim strTemp As String = ""

            If optShowML_Lib.Checked = True Then
                strTemp = "Save matched Locations as a new Location Group"
            End If
            If optShowAllL_Lib.Checked = True Then
                strTemp = "Save all Locations as a new Location Group"
            End If
            If optShowUML_Lib.Checked = True Then
                strTemp = "Save unmatched Locations as a new Location Group"
            End If

            SaveListItemAsGroup_L(lstLocationFromLib, strTemp)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same empty-check, dialog and copy flow, ending in SaveLocationGroupSingle so the file is
    ''' written as a location group.
    ''' </summary>
    Private Sub SaveListItemAsGroup_L(ByVal lstGivenListBox As ListBox, ByVal strGivenMsg As String)
        Try
            If lstGivenListBox.Items.Count = 0 Then
                MessageBox.Show("The current location list is empty.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            With SaveFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = strGivenMsg
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            ' A cancelled dialog leaves without writing anything.
            If SaveFileDialog1.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub

            ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)
            Dim strValueListGroupFilePath As String = SaveFileDialog1.FileName

            Dim myAL As New ArrayList
            myAL.Clear()

            For I As Integer = 0 To lstGivenListBox.Items.Count - 1
                myAL.Add(lstGivenListBox.Items(I))
            Next

            ' Success is logged to both InsertMessage and rtfLog only when SaveLocationGroupSingle
            ' returns True.
            If SaveLocationGroupSingle(myAL, True, strValueListGroupFilePath) Then
                InsertMessage("Location Group saved as :" & strValueListGroupFilePath, False)
                rtfLog.Text &= vbCrLf & " - Location Group saved as :" & strValueListGroupFilePath
            End If

        Catch ex As Exception
            MessageBox.Show("Could not save the Location Group " & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuSearchMatchingL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSearchMatchingL.Click
        'Selects in the Library List an item matching (same or partially similar)
        'the selected item of the DB List.
        'It first tries a possible equal item, then a partial match of the names,
        'and finally a key word given by the user

        Dim intIndex As Integer
        Dim strTemp As String = ""

        ' A database location must be selected and the library list must have items; otherwise the
        ' search ends without a message.
        If lstLocationFromDB.SelectedIndex = -1 Then Exit Sub
        If lstLocationFromLib.Items.Count = 0 Then Exit Sub

        Try
            intIndex = lstLocationFromDB.SelectedIndex
            ' The library view switches to matched items when the selected database item's QAFlag
            ' is true and to all items otherwise. The switch happens before any index into
            ' lstLocationFromLib is read.
            If CBool(lstLocationFromDB.Items(intIndex).QAFlag) = True Then
                optShowML_Lib.Checked = True
            Else
                optShowAllL_Lib.Checked = True
            End If

            'JUST Ignore the same selected item and find other item
            Dim intBeginningItem As Integer = 0
            Dim myDialogResult As DialogResult
            ' The displayed text of the database item is captured once and reused in every result
            ' message.
            Dim strOriginalLocationName As String = lstLocationFromDB.Items.Item(lstLocationFromDB.SelectedIndex).ToString

            ' The prompt appears only when the current library selection is any item before the
            ' last one. With no selection, or the last item selected, every
            ' pass starts at index 0. Answering No resumes just after the current selection, so
            ' repeated searches step through later matches. The search never wraps back to the
            ' top.
            If lstLocationFromLib.SelectedIndex >= 0 And lstLocationFromLib.SelectedIndex < lstLocationFromLib.Items.Count - 1 Then
                myDialogResult = MessageBox.Show("Start from top?", "Searching", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If myDialogResult = Windows.Forms.DialogResult.No Then
                    intBeginningItem = lstLocationFromLib.SelectedIndex + 1
                Else
                    intBeginningItem = 0
                End If
            End If

            ' First pass. It tests each library item from the start index with the database item's
            ' LocationPossibleEqualsTo, selects the first hit and stops, so later passes run only
            ' when this one finds nothing.
            For intIndex_LibraryValue As Integer = intBeginningItem To lstLocationFromLib.Items.Count - 1
                If CBool(lstLocationFromDB.Items(intIndex).LocationPossibleEqualsTo(lstLocationFromLib.Items(intIndex_LibraryValue))) = True Then
                    lstLocationFromLib.SelectedIndex = intIndex_LibraryValue
                    InsertMessage("Found possible matching item [" & strOriginalLocationName & "] : [" & lstLocationFromLib.Items(intIndex_LibraryValue).LocationName.ToString & "]", False)
                    Exit Sub
                End If
            Next

            Dim strLocationName_DB As String
            Dim strLocationName_Lib As String

            ' Second pass. It compares upper-cased location names by containment from the same
            ' start index, so an exact equal is not needed here.
            strLocationName_DB = lstLocationFromDB.Items(intIndex).LocationName.ToString.ToUpper
            For intIndex_LibraryValue As Integer = intBeginningItem To lstLocationFromLib.Items.Count - 1
                strLocationName_Lib = lstLocationFromLib.Items(intIndex_LibraryValue).LocationName.ToString.ToUpper

                ' Containment is checked both ways, so "RIVER A" matches "RIVER A NORTH" and the
                ' reverse. Under Option Compare Text, InStr ignores case. If only the library
                ' name is empty, InStr reports a hit, so that library item is selected.
                If strLocationName_DB <> "" AndAlso (InStr(strLocationName_DB, strLocationName_Lib) > 0 Or InStr(strLocationName_Lib, strLocationName_DB) > 0) Then
                    lstLocationFromLib.SelectedIndex = intIndex_LibraryValue
                    InsertMessage("Found partially possible matching item [" & strOriginalLocationName & "] : [" & strLocationName_Lib & "]", False)
                    Exit Sub
                End If
            Next

            'separate the key word from the original text
            strTemp = lstLocationFromDB.Items(intIndex).LocationName.ToString
            ' The keyword prompt is offered only when the name contains a space, underscore or
            ' comma. A single-token name such as "BAY1" skips straight to the not-found message.
            If (InStr(strTemp, " ") > 0) OrElse (InStr(strTemp, "_") > 0) OrElse (InStr(strTemp, ",") > 0) Then

                ' The full name is offered as the default answer. Cancel returns an empty string,
                ' which ends the search with no message.
                Dim strKeyWord As String = InputBox("Please define the key word you want to search.", "Advanced search", strTemp)

                If Len(strKeyWord) = 0 Then Exit Sub
                ' An unchanged name is refused because it would only repeat the name containment
                ' already tested in the second pass.
                If strKeyWord.ToLower = strTemp.ToLower Then
                    MessageBox.Show("Please use a different key word", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' Spaces are trimmed from both ends one character at a time; for example, "  BAY "
                ' becomes "BAY" before the search.
                strKeyWord = strKeyWord.ToUpper
                'remove all the space at the begin
                Do While Mid(strKeyWord, 1, 1) = " "
                    strKeyWord = Mid(strKeyWord, 2)
                Loop
                ' A keyword made only of spaces is empty after trimming and ends the search here.
                ' This check also stops the trailing loop from reading an empty string.
                If Len(strKeyWord) = 0 Then Exit Sub

                'remove all the space at the end
                Do While Mid(strKeyWord, Len(strKeyWord)) = " "
                    strKeyWord = Mid(strKeyWord, 1, Len(strKeyWord) - 1)
                Loop

                ' Third pass. It selects the first library item, from the same start index, whose
                ' upper-cased name contains the trimmed keyword.
                For intIndex_LibraryValue As Integer = intBeginningItem To lstLocationFromLib.Items.Count - 1
                    strLocationName_Lib = lstLocationFromLib.Items(intIndex_LibraryValue).LocationName.ToString.ToUpper

                    If InStr(strLocationName_Lib, strKeyWord) > 0 Then
                        lstLocationFromLib.SelectedIndex = intIndex_LibraryValue
                        InsertMessage("Found partially possible matching item [" & strOriginalLocationName & "] : [" & strLocationName_Lib & "]", False)
                        Exit Sub
                    End If
                Next

            End If
            ' Reached when no pass found a hit, or when the name had no separator and the keyword
            ' pass was skipped.
            InsertMessage("Could not find possible matching item of " & strOriginalLocationName, False)

        Catch ex As Exception
            ' Errors during the search, such as an item type that lacks LocationName or QAFlag,
            ' are reported in a message box.
            MessageBox.Show("Could not find possible matching library item." & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#End Region

End Class
