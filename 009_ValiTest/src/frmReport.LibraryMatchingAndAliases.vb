' Handles the report form's context-menu actions that link database items to the parameter and
' location libraries. One action searches for a library parameter matching the selected database
' parameter, and others append database items to a library or record a database name as an alias
' of a library entry. The actions share the form's list boxes, the in-memory library lists
' aParameterListFromLib and aLocationListFromLib, the library file paths held in lblPath_P and
' lblPath_L, and the rtfLog history box. Each change follows the same order: edit the in-memory
' list, save it to the path in the label, and only if the save returns True, reload from that
' file, remark matches, redraw the lists and append to the log. Option Compare Text makes the =,
' <> and InStr comparisons here case-insensitive, and members such as QAFlag are reached
' late-bound on list items.
Option Compare Text
Option Explicit On 

Imports System.Drawing.Printing
Imports Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports Epiphiny.Conversions.Lookup


Partial Public Class frmReport
   Inherits System.Windows.Forms.Form


#Region " Controls process and object properties "

   ''' <summary>
   ''' Searches the library list for the selected database parameter in up to three passes, and
   ''' selects the first hit. The first pass uses the item's own ParameterPossibleEqualsTo test, the
   ''' second uses a substring test in either direction, and the third runs only for multi-word
   ''' names and uses a keyword the user types. Each pass starts at intCtrStart and stops at the
   ''' first hit, so later candidates are reached by searching again and answering No to "Start from
   ''' top?".
   ''' </summary>
   Private Sub cmnuSearchMatchingP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
      Handles cmnuSearchMatchingP.Click
      Dim intSelectedItemFromDB As Integer
      Dim intCtr1 As Integer
      Dim intCtrStart As Integer
      Dim strAnswer As DialogResult
      Dim strNameFromDB As String
      Dim strNameFromLibrary As String
      Dim strNameFromDBOriginal As String

      ' Nothing to search for without a database selection, and nothing to search in with an empty
      ' library list.
      If lstParameterFromDB.SelectedIndex = -1 Then Exit Sub
      If lstParameterFromLib.Items.Count = 0 Then Exit Sub

      Try
         intSelectedItemFromDB = lstParameterFromDB.SelectedIndex

         'Because you selected a parameter from single DB, you want to show the selected matching parameter
         If lstParameterFromDB.Items(intSelectedItemFromDB).QAFlag Then
            optShowMP_Lib.Checked = True
         Else
            optShowALLP_Lib.Checked = True
         End If

         ' Default start when the library list has no selection or its last item is selected, so
         ' no question is asked.
         intCtrStart = 0
         ' The display text is kept unchanged for the log messages, because the working names
         ' below are upper-cased.
         strNameFromDBOriginal = lstParameterFromDB.Items(lstParameterFromDB.SelectedIndex).ToString


         ' The user is only asked when the current library selection is any item before the last
         ' one. With no selection or the last item selected, the search starts at index 0
         ' without asking.
         If lstParameterFromLib.SelectedIndex >= 0 _
            And lstParameterFromLib.SelectedIndex < lstParameterFromLib.Items.Count - 1 Then
            strAnswer = MessageBox.Show("Start from top?", "Searching", MessageBoxButtons.YesNo, _
                                        MessageBoxIcon.Question)
            If strAnswer = System.Windows.Forms.DialogResult.No Then
               ' Example: with 10 library items and item 3 selected, No resumes at index 4 and Yes
               ' restarts at 0.
               intCtrStart = lstParameterFromLib.SelectedIndex + 1
            Else
               intCtrStart = 0
            End If
         End If

         ' First pass: the database item decides equality itself via ParameterPossibleEqualsTo.
         For intCtr1 = intCtrStart To lstParameterFromLib.Items.Count - 1
            If lstParameterFromDB.Items(intSelectedItemFromDB).ParameterPossibleEqualsTo( _
               lstParameterFromLib.Items(intCtr1), True) Then
               lstParameterFromLib.SelectedIndex = intCtr1
               Me.InsertMessage("Found possible matching item of " & strNameFromDBOriginal, False)
               Me.InsertMessage("Found possible matching item [" & strNameFromDBOriginal & _
               "] : [" & lstParameterFromLib.Items(intCtr1).ParameterName.ToString & "]", False)
               Exit Sub
            End If
         Next

         ' Second pass compares upper-cased names, although CompareMethod.Text already ignores
         ' case.
         strNameFromDB = lstParameterFromDB.Items(intSelectedItemFromDB).ParameterName.ToString.ToUpper
         For intCtr1 = intCtrStart To lstParameterFromLib.Items.Count - 1
            strNameFromLibrary = lstParameterFromLib.Items(intCtr1).ParameterName.ToString.ToUpper

            ' The empty-name guard is needed because InStr with an empty search string returns a
            ' position above zero, so an empty database name would otherwise match the first
            ' library item. Example: "TOTAL LEAD" matches a library "LEAD" and "LEAD" matches
            ' "LEAD, DISSOLVED".
            If strNameFromDB <> "" AndAlso (InStr(strNameFromDB, strNameFromLibrary, CompareMethod.Text) > 0 _
               Or InStr(strNameFromLibrary, strNameFromDB, CompareMethod.Text) > 0) Then
               lstParameterFromLib.SelectedIndex = intCtr1
               Me.InsertMessage("Found possible matching item [" & strNameFromDBOriginal & _
            "] : [" & strNameFromLibrary & "]", False)
               Exit Sub
            End If
         Next

         'If end up here, nothing found. Try find with only main word
         strNameFromDB = lstParameterFromDB.Items(intSelectedItemFromDB).ParameterName.ToString
         ' Single-word names skip the keyword pass and go straight to the not-found message.
         If InStr(strNameFromDB, " ", CompareMethod.Text) > 0 Then
            Dim strResult As String

            ' The prompt is prefilled with the full name, and InputBox returns an empty string
            ' when cancelled, which the next check treats as giving up.
            strResult = InputBox("Please define the key word you want to search.", _
            "Advanced search", strNameFromDB)
            If Len(strResult) = 0 Then
               Exit Sub
            End If

            ' The unchanged full name would only repeat a substring test the second pass has
            ' already made, so it is refused.
            If strResult.ToLower = strNameFromDB.ToLower Then
               MessageBox.Show("Please use a different key word", "ERROR", MessageBoxButtons.OK, _
                               MessageBoxIcon.Information)
               Exit Sub
            End If
            strResult = strResult.ToUpper  'convert the key word to upper case, for comparation
            ' Strips leading spaces one at a time. Example: "  lead " becomes "LEAD " here and
            ' "LEAD" after the trailing loop.
            Do Until Mid(strResult, 1, 1) <> " "
               strResult = Mid(strResult, 2)
            Loop
            ' An all-space entry is now empty, and Mid with a start of 0 in the trailing loop
            ' would raise an error, so the search stops here.
            If Len(strResult) = 0 Then Exit Sub
            Do Until Mid(strResult, Len(strResult)) <> " "
               strResult = Mid(strResult, 1, Len(strResult) - 1)
            Loop

            ' Unlike the second pass, this test is one-way: the library name must contain the
            ' keyword.
            For intCtr1 = intCtrStart To lstParameterFromLib.Items.Count - 1
               strNameFromLibrary = lstParameterFromLib.Items(intCtr1).ParameterName.ToString.ToUpper
               If InStr(strNameFromLibrary, strResult, CompareMethod.Text) > 0 Then
                  lstParameterFromLib.SelectedIndex = intCtr1
                  Me.InsertMessage("Found partially possible matching item [" & strNameFromDBOriginal & _
               "] : [" & strNameFromLibrary & "]", False)
                  Exit Sub
               End If
            Next
         End If
         ' Reached when every pass has run without a hit.
         Me.InsertMessage("Could not find possible matching item of " & strNameFromDBOriginal, False)
      Catch ex As Exception
         ' Err.Description and Err.Number describe the exception caught here, so the dialog shows
         ' that error.
         MessageBox.Show("Could not find possible matching library item." & ControlChars.NewLine & _
         Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try

   End Sub

   ''' <summary>
   ''' Appends the selected database parameters to the parameter library file after one
   ''' confirmation. Items whose QAFlag is set are reported as already present and are skipped.
   ''' Example: with three items selected and one flagged, the first message names the flagged one,
   ''' the prompt lists the other two and two history lines are built.
   ''' </summary>
   Private Sub cmnuAddToLibraryP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
      Handles cmnuAddToLibraryP.Click
      Dim intCtr1 As Integer
      Dim intNumberSelected As Integer
      Dim strAnswer As DialogResult
      Dim strAlreadyInLF As String
      Dim strAlreadyInLS As String
      Dim strHistory As String 'Save the history of all changes

      Try
         ' A SelectedIndex of -1 means no database parameter is selected.
         If lstParameterFromDB.SelectedIndex = -1 Then Exit Sub

         strAlreadyInLF = ""
         strAlreadyInLS = ""
         strHistory = "" 'Save the history of all changes
         intNumberSelected = 0

         ' Splits the selection into flagged items (strAlreadyInLF, reported only) and unflagged
         ' items (strAlreadyInLS, counted and logged).
         For intCtr1 = 0 To lstParameterFromDB.SelectedItems.Count - 1
            If lstParameterFromDB.SelectedItems(intCtr1).QAFlag Then
               If Len(strAlreadyInLF) = 0 Then
                  strAlreadyInLF = lstParameterFromDB.SelectedItems(intCtr1).ToString
               Else
                  strAlreadyInLF = strAlreadyInLF & ControlChars.NewLine & lstParameterFromDB.SelectedItems(intCtr1).ToString
               End If
            Else
               intNumberSelected = intNumberSelected + 1
               If Len(strAlreadyInLS) = 0 Then
                  strAlreadyInLS = lstParameterFromDB.SelectedItems(intCtr1).ToString
                  strHistory = " - Add parameter to Parameter Library: " & strAlreadyInLS
               Else
                  strAlreadyInLS = strAlreadyInLS & ControlChars.NewLine & lstParameterFromDB.SelectedItems(intCtr1).ToString
                  strHistory = strHistory & ControlChars.NewLine & " - Add parameter to Parameter Library: " & lstParameterFromDB.SelectedItems(intCtr1).ToString
               End If
            End If
         Next

         ' This message only informs the user; the unflagged items still go on to the
         ' confirmation.
         If Len(strAlreadyInLF) > 0 Then
            MessageBox.Show("Parameter " & ControlChars.NewLine & strAlreadyInLF & _
                               ControlChars.NewLine & "is already in the parameter library.", "Add to Library", _
                               MessageBoxButtons.OK, MessageBoxIcon.Information)
         End If

         ' When every selected item was flagged, there is nothing to add.
         If intNumberSelected = 0 Then
            Exit Sub
         Else
            strAnswer = MessageBox.Show("Do you want to add " & ControlChars.NewLine & strAlreadyInLS & _
                                   ControlChars.NewLine & "to parameter library" & _
                                   ControlChars.NewLine & lblPath_P.Text & "?" & ControlChars.NewLine & _
                                   ControlChars.NewLine & "This change on your library will be " & _
                                   "permanent. ", "Add To Library", MessageBoxButtons.YesNo, _
                                   MessageBoxIcon.Question)
            If strAnswer = System.Windows.Forms.DialogResult.No Then Exit Sub
         End If

         ' Repeats the same QAFlag test, so exactly the items listed in the prompt are appended.
         For intCtr1 = 0 To lstParameterFromDB.SelectedItems.Count - 1
            If lstParameterFromDB.SelectedItems(intCtr1).QAFlag Then
            Else
               aParameterListFromLib.Add(lstParameterFromDB.SelectedItems(intCtr1))
            End If
         Next
         ' Saves the whole list to the path shown in lblPath_P, then reloads it from that file
         ' before remarking and redrawing both lists.
         If modLibrary.SaveParameterGroupSingle(aParameterListFromLib, True, lblPath_P.Text) = True Then
            Me.InsertMessage(intNumberSelected & " parameters are added to the Parameter Library :" & lblPath_P.Text, False)
            Me.FindAllParametersFromLib(lblPath_P.Text, aParameterListFromLib, True)
            Me.MarkMatchedParameter()
            Me.ShowParametersFromLib()
            Me.ShowParametersFromDB()
            ' The history is written only after a successful save.
            rtfLog.Text = rtfLog.Text & ControlChars.NewLine & strHistory
         End If


      Catch ex As Exception
         MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try

   End Sub

   ''' <summary>
   ''' Location counterpart of the parameter add. It uses the location lists, aLocationListFromLib,
   ''' lblPath_L and SaveLocationGroupSingle, with the same split on QAFlag, the same single
   ''' confirmation and the same save-then-reload order.
   ''' </summary>
   Private Sub cmnuAddToLibraryL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
      Handles cmnuAddToLibraryL.Click
      Dim intCtr1 As Integer
      Dim intNumberSelected As Integer
      Dim strAnswer As DialogResult
      Dim strAlreadyInLF As String
      Dim strAlreadyInLS As String
      Dim strHistory As String 'Save the history of all changes

      Try
         If lstLocationFromDB.SelectedIndex = -1 Then Exit Sub

         strAlreadyInLF = ""
         strAlreadyInLS = ""
         strHistory = "" 'Save the history of all changes
         intNumberSelected = 0

         ' Flagged locations are collected for the already-present message, and unflagged ones are
         ' counted and logged.
         For intCtr1 = 0 To lstLocationFromDB.SelectedItems.Count - 1
            If lstLocationFromDB.SelectedItems(intCtr1).QAFlag Then
               If Len(strAlreadyInLF) = 0 Then
                  strAlreadyInLF = lstLocationFromDB.SelectedItems(intCtr1).ToString
               Else
                  strAlreadyInLF = strAlreadyInLF & ControlChars.NewLine & lstLocationFromDB.SelectedItems(intCtr1).ToString
               End If
            Else
               intNumberSelected = intNumberSelected + 1
               If Len(strAlreadyInLS) = 0 Then
                  strAlreadyInLS = lstLocationFromDB.SelectedItems(intCtr1).ToString
                  strHistory = " - Add Location to Location Library: " & strAlreadyInLS
               Else
                  strAlreadyInLS = strAlreadyInLS & ControlChars.NewLine & lstLocationFromDB.SelectedItems(intCtr1).ToString
                  strHistory = strHistory & ControlChars.NewLine & " - Add Location to Location Library: " & lstLocationFromDB.SelectedItems(intCtr1).ToString
               End If
            End If
         Next

         If Len(strAlreadyInLF) > 0 Then
            MessageBox.Show("Location " & ControlChars.NewLine & strAlreadyInLF & _
                               ControlChars.NewLine & "is already in the Location library.", "Add to Library", _
                               MessageBoxButtons.OK, MessageBoxIcon.Information)
         End If

         ' Stops without a prompt when all selected locations were flagged.
         If intNumberSelected = 0 Then
            Exit Sub
         Else
            strAnswer = MessageBox.Show("Do you want to add " & ControlChars.NewLine & strAlreadyInLS & _
                                   ControlChars.NewLine & "to Location library" & _
                                   ControlChars.NewLine & lblPath_L.Text & "?" & ControlChars.NewLine & _
                                   ControlChars.NewLine & "This change on your library will be " & _
                                   "permanent. ", "Add To Library", MessageBoxButtons.YesNo, _
                                   MessageBoxIcon.Question)
            If strAnswer = System.Windows.Forms.DialogResult.No Then Exit Sub
         End If

         ' Appends only the unflagged selections, matching the list shown in the prompt.
         For intCtr1 = 0 To lstLocationFromDB.SelectedItems.Count - 1
            If lstLocationFromDB.SelectedItems(intCtr1).QAFlag Then
            Else
               aLocationListFromLib.Add(lstLocationFromDB.SelectedItems(intCtr1))
            End If
         Next
         ' The reload, mark and redraw run only when the save reports success.
         If modLibrary.SaveLocationGroupSingle(aLocationListFromLib, True, lblPath_L.Text) = True Then
            Me.InsertMessage(intNumberSelected & " Locations are added to the Location Library :" & lblPath_L.Text, False)
            Me.FindAllLocationsFromLib(lblPath_L.Text, aLocationListFromLib, True)
            Me.MarkMatchedLocation()
            Me.ShowLocationsFromLib()
            Me.ShowLocationsFromDB()
            rtfLog.Text = rtfLog.Text & ControlChars.NewLine & strHistory
         End If


      Catch ex As Exception
         MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try
   End Sub


   ''' <summary>
   ''' Checks that exactly one database parameter and one library parameter are selected, then
   ''' passes the database name, its CasNum text and the library name to AddAliasToParameterLibrary
   ''' with a full refresh.
   ''' </summary>
   Private Sub cmnuAddAliasP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
      Handles cmnuAddAliasP.Click
      Dim strNameFromDB As String
      Dim strCasNumFromDB As String
      Dim strNameFromLibrary As String

      Try
         If lstParameterFromDB.SelectedIndex = -1 Then
            MessageBox.Show("Please select a valid parameter.", "Add Alias", _
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
         End If

         If lstParameterFromLib.SelectedIndex = -1 Then
            MessageBox.Show("Please select a valid parameter from the library.", "Add Alias", _
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
         End If

         ' SelectedIndex reports only one index when several items are selected, so a
         ' multi-selection is refused rather than silently using a single item.
         If lstParameterFromDB.SelectedItems.Count > 1 Then
            MessageBox.Show("To avoid confusion, please select only ONE parameter at a time.", "Add Alias", _
               MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
         End If

         strNameFromDB = lstParameterFromDB.Items(lstParameterFromDB.SelectedIndex).ToString
         strCasNumFromDB = lstParameterFromDB.Items(lstParameterFromDB.SelectedIndex).CasNum.ToString
         strNameFromLibrary = lstParameterFromLib.Items(lstParameterFromLib.SelectedIndex).ToString
         ' Passing True makes the helper remark and redraw the lists after saving.
         AddAliasToParameterLibrary(strNameFromDB, strNameFromLibrary, strCasNumFromDB, True)

      Catch ex As Exception
         MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try

   End Sub
   ''' <summary>
   ''' Records strGivenNameFrom (and a CAS number, if given) as an alias of the library entry whose
   ''' text equals strGivenNameTo, ignoring case, then saves and reloads the library. Only the first
   ''' entry with that name is changed, and the save and log step run whether or not an entry
   ''' matched. When blnGivenFullFresh is False, the library is still reloaded, but the marking and
   ''' list redraws are skipped.
   ''' </summary>
   Private Sub AddAliasToParameterLibrary(ByVal strGivenNameFrom As String, _
                                          ByVal strGivenNameTo As String, _
                                          ByVal strGivenCasNumFromDB As String, _
                                          ByVal blnGivenFullFresh As Boolean)
      Dim intCtr As Integer
      Dim strAnswer As DialogResult
      Dim strFilePath As String

      Try

         strAnswer = MessageBox.Show("Do you want to add " & ControlChars.NewLine & _
                                      "[" & strGivenNameFrom & "]" & ControlChars.NewLine & _
                                      "as alternative name to " & ControlChars.NewLine & _
                                      "[" & strGivenNameTo & "] ?" & _
                                      ControlChars.NewLine & ControlChars.NewLine & _
                                      "This change on your library will be " & _
                                      "permanent. ", "Add Alias", MessageBoxButtons.YesNo, _
                                      MessageBoxIcon.Question)
         If strAnswer = System.Windows.Forms.DialogResult.No Then
            Exit Sub
         End If

         For intCtr = 0 To aParameterListFromLib.Count - 1
            ' Both sides are lower-cased, and Option Compare Text already makes = ignore case, so
            ' "Lead" matches "LEAD".
            If aParameterListFromLib.Item(intCtr).ToString.ToLower = strGivenNameTo.ToLower Then
               aParameterListFromLib.Item(intCtr).AddAliasParameterName(strGivenNameFrom)
               ' An empty CAS text adds no CAS alias, only the name.
               If Len(strGivenCasNumFromDB) > 0 Then
                  aParameterListFromLib.Item(intCtr).AddAliasParameterCasNum(strGivenCasNumFromDB)
               End If
               Exit For
            End If
         Next

         ' The library file is the one whose path is shown on the parameter tab.
         strFilePath = lblPath_P.Text
         If SaveParameterGroupSingle(aParameterListFromLib, True, strFilePath) = True Then
            Me.InsertMessage("Parameter Library was updated :" & strFilePath, False)

            Me.FindAllParametersFromLib(lblPath_P.Text, aParameterListFromLib, True)
            If blnGivenFullFresh = True Then
               Me.MarkMatchedParameter()
               Me.ShowParametersFromLib()
               Me.ShowParametersFromDB()
            End If
            ' The log line is added only after a successful save.
            rtfLog.Text = rtfLog.Text & ControlChars.NewLine & " - Add parameter [" & strGivenNameFrom & _
                  "] to Parameter Library as alias of : " & strGivenNameTo
         End If

      Catch ex As Exception
         MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try
   End Sub

   ''' <summary>
   ''' Location counterpart of the parameter alias handler, with the same three selection checks but
   ''' no CAS number; it calls AddAliasToLocationLibrary with a full refresh.
   ''' </summary>
   Private Sub cmnuAddAliasL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
      Handles cmnuAddAliasL.Click
      Dim strNameFromDB As String
      Dim strNameFromLibrary As String

      Try
         If lstLocationFromDB.SelectedIndex = -1 Then
            MessageBox.Show("Please select a valid location.", "Add Alias", _
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
         End If

         If lstLocationFromLib.SelectedIndex = -1 Then
            MessageBox.Show("Please select a valid Location from the library.", "Add Alias", _
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
         End If

         ' With several locations selected, SelectedIndex would name only one, so the user must
         ' pick a single location.
         If lstLocationFromDB.SelectedItems.Count > 1 Then
            MessageBox.Show("To avoid confusion, please select only ONE Location at a time.", "Add Alias", _
               MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
         End If

         strNameFromDB = lstLocationFromDB.Items(lstLocationFromDB.SelectedIndex).ToString
         strNameFromLibrary = lstLocationFromLib.Items(lstLocationFromLib.SelectedIndex).ToString
         AddAliasToLocationLibrary(strNameFromDB, strNameFromLibrary, True)

      Catch ex As Exception
         MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try

   End Sub
   ''' <summary>
   ''' Adds the database location name as an alias of the first library location whose text equals
   ''' strGivenNameFromLibrary, ignoring case. It then saves to lblPath_L's path and, on success,
   ''' reloads, optionally remarks and redraws the lists, and logs the change.
   ''' </summary>
   Private Sub AddAliasToLocationLibrary(ByVal strGivenNameFromDB As String, _
                                          ByVal strGivenNameFromLibrary As String, _
                                          ByVal blnGivenFullFresh As Boolean)
      Dim intCtr As Integer
      Dim strAnswer As DialogResult
      Dim strFilePath As String

      Try

         strAnswer = MessageBox.Show("Do you want to add " & ControlChars.NewLine & _
                                      "[" & strGivenNameFromDB & "]" & ControlChars.NewLine & _
                                      "as alternative name to " & ControlChars.NewLine & _
                                      "[" & strGivenNameFromLibrary & "] ?" & _
                                      ControlChars.NewLine & ControlChars.NewLine & _
                                      "This change on your library will be " & _
                                      "permanent. ", "Add Alias", MessageBoxButtons.YesNo, _
                                      MessageBoxIcon.Question)
         If strAnswer = System.Windows.Forms.DialogResult.No Then
            Exit Sub
         End If

         For intCtr = 0 To aLocationListFromLib.Count - 1
            ' Exit For makes only the first same-named library location receive the alias.
            If aLocationListFromLib.Item(intCtr).ToString.ToLower = strGivenNameFromLibrary.ToLower Then
               aLocationListFromLib.Item(intCtr).AddAliasLocationName(strGivenNameFromDB)
               Exit For
            End If
         Next

         strFilePath = lblPath_L.Text
         ' The list is saved even when no library location matched the name.
         If SaveLocationGroupSingle(aLocationListFromLib, True, strFilePath) = True Then
            Me.InsertMessage("Location Library was updated :" & strFilePath, False)

            Me.FindAllLocationsFromLib(lblPath_L.Text, aLocationListFromLib, True)
            ' When False, the list is still reloaded from file, but the marks and displays are
            ' left as they were.
            If blnGivenFullFresh = True Then
               Me.MarkMatchedLocation()
               Me.ShowLocationsFromLib()
               Me.ShowLocationsFromDB()
            End If
            rtfLog.Text = rtfLog.Text & ControlChars.NewLine & " - Add Location [" & strGivenNameFromDB & _
                  "] to Location Library as alias of : " & strGivenNameFromLibrary
         End If

      Catch ex As Exception
         MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try
   End Sub

#End Region


End Class
