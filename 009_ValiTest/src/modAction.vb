Option Compare Text

Imports System.Data.OleDb
Imports System.IO

Imports EltaTix

''' <summary>
''' Each public routine here is a shared helper. Apart from aExcelAbsolutePosition, the module keeps
''' no state of its own. Several database helpers point the shared g_objDbConnString at a file path
''' before reading its ConnectionString, so after a call that object stays aimed at the last path
''' used. Option Compare Text makes plain "=" and Select Case on strings case-insensitive throughout
''' the module. Many routines report a failure in a message box and return False instead of
''' throwing.
''' </summary>
Module modAction
    ''' <summary>
    ''' Column letters indexed by zero-based column number, 256 slots from 0 to 255. Every slot
    ''' stays Nothing until InitilizeExcelPosition runs, so both lookups below fail until then.
    ''' </summary>
    Public aExcelAbsolutePosition(255) As String

    ' error 2016
    ' Check if given text is in the standard name pool array list.
    Public Function FindGivenTextInTextArray(ByVal strGivenText As String, ByVal strGivenTextPool() As String) As Boolean
        ' Case-insensitive linear search over the whole pool. A Nothing text returns False. The
        ' first Nothing entry in the pool also ends the search with False, so entries after it are
        ' never compared: for {"ID","Site",Nothing,"Depth"}, "site" gives True but "depth" gives
        ' False.
        Try
            If strGivenText Is Nothing Then
                Return False
            End If

            Dim intIndex As Integer
            For intIndex = 0 To strGivenTextPool.Length - 1
                If strGivenTextPool(intIndex) Is Nothing Then
                    Return False
                End If
                If (strGivenText.ToUpper = strGivenTextPool(intIndex).ToUpper) Then
                    Return True
                End If
            Next

            Return False
        Catch ex As Exception
            ' The legacy Err object mirrors the caught exception, so the box shows its message
            ' with the numeric error code in the title.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ' error 2016
    '    Input: strGivenText, Output: objGivenArrayList (remove strGivenText if exist)
    Public Sub ScanAndRemoveUniqueValueFromTextArrayList(ByVal strGivenText As String, ByVal blnGivenRemoveFromArrayList As Boolean, ByRef astrGivenTextPool As ArrayList, ByRef blnReturnFound As Boolean)
        Try
            ' Reset first so that a miss, or an exception during the scan, reports not found.
            blnReturnFound = False
            Dim intIndex As Integer
            For intIndex = 0 To astrGivenTextPool.Count - 1
                ' Because Option Compare Text is in force, this "=" test ignores case, so "site"
                ' matches "Site"; only the first matching entry is handled.
                If strGivenText = astrGivenTextPool(intIndex).ToString Then
                    blnReturnFound = True
                    ' When removal is not requested, the loop stops at the first hit and the list
                    ' is left unchanged.
                    If Not blnGivenRemoveFromArrayList Then Exit For
                    ' Leaving straight after RemoveAt keeps the shrinking list from being indexed
                    ' past its new end; any later duplicates of the same text stay in the list.
                    astrGivenTextPool.RemoveAt(intIndex)
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ' error 2016
    ' Check if given text is in the given index of the given string array.
    Public Function FindGivenTextInTextArray(ByVal strGivenText As String, ByVal strGivenTextPool() As String, ByVal intStartIndex As Integer, ByVal intEndIndex As Integer) As Boolean
        ' Searches only the inclusive index window from intStartIndex to intEndIndex. An index
        ' outside the array, or a Nothing entry inside the window, raises an exception that is
        ' shown and turned into False.
        Try
            Dim intIndex As Integer
            For intIndex = intStartIndex To intEndIndex
                If (strGivenText.ToUpper = strGivenTextPool(intIndex).ToUpper) Then
                    Return True
                End If
            Next

            Return False
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ' error 2017
    ' Check if given text is in the standard name pool array list.
    Public Function FindGivenTextInTextArray(ByVal strGivenText As String, ByVal strGivenCategory As String, ByVal blnIsItRequiredField As Boolean) As Boolean
        Try
            ' Maps a table category to one reserved-field array and an index window in it, with
            ' several aliases per category. Required fields sit in the low window and optional
            ' ones just above; slot 0 of each array is never searched. For "tblLimits" with the
            ' required flag set, only slots 1 to 5 of astrReservedField_tblLimits are compared;
            ' without the flag, only slot 6.
            Select Case strGivenCategory.ToUpper
                Case "tData".ToUpper, "tblData".ToUpper, "tblData_User".ToUpper, "Data".ToUpper
                    If blnIsItRequiredField Then Return FindGivenTextInTextArray(strGivenText, astrReservedField_tData, 1, 5)
                    Return FindGivenTextInTextArray(strGivenText, astrReservedField_tData, 6, 14)

                Case "Location".ToUpper, "tblLocation".ToUpper, "tblLocation_User".ToUpper
                    If blnIsItRequiredField Then Return FindGivenTextInTextArray(strGivenText, astrReservedField_tblLocation, 1, 1)
                    Return FindGivenTextInTextArray(strGivenText, astrReservedField_tblLocation, 2, 3)

                Case "Layer".ToUpper, "tblLayer".ToUpper, "tblLayer_User".ToUpper
                    If blnIsItRequiredField Then Return FindGivenTextInTextArray(strGivenText, astrReservedField_tblLayer, 1, 1)
                    Return FindGivenTextInTextArray(strGivenText, astrReservedField_tblLayer, 2, 3)

                Case "Limits".ToUpper, "tblLimits".ToUpper, "tblLimits_User".ToUpper
                    If blnIsItRequiredField Then Return FindGivenTextInTextArray(strGivenText, astrReservedField_tblLimits, 1, 5)
                    Return FindGivenTextInTextArray(strGivenText, astrReservedField_tblLimits, 6, 6)

                Case "ValidValueList".ToUpper, "tblVVL".ToUpper, "tblVVL_User".ToUpper, "tblValidValueList".ToUpper, "tblValidValueList_User".ToUpper
                    If blnIsItRequiredField Then Return FindGivenTextInTextArray(strGivenText, astrReservedField_tblVVL, 1, 3)
                    Return FindGivenTextInTextArray(strGivenText, astrReservedField_tblVVL, 4, 4)

                ' An unknown category is not an error; the text is simply reported as not
                ' reserved.
                Case Else
                    Return False
            End Select
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    'make up a whole select phase and return a copy of found phases (pseudo)
    ' *** the difference is that it will not scan until find everything 
    '     so that you can avoid something that's implicit on the form but does not mean to be found.
    Public Function FindGivenTextInArrayAndMakeupSelectPhaseAsWhole(ByVal strGivenTableName As String, ByVal astrGivenAllReservedFields() As String, ByVal aintGivenIndexCollection() As Integer, ByVal aGivenAllFieldsCollection As ArrayList, ByRef strReturnPhase As String) As Boolean
        ' Builds a comma-separated list of bracketed [table].[field] references for the reserved
        ' fields named by index. It keeps only those present in aGivenAllFieldsCollection, in the
        ' order of aintGivenIndexCollection. Example: indexes {3, 5}, where slots 3 and 5 hold
        ' "Site" and "Depth" and only Site exists in the collection, give "[tData].[Site]" and
        ' True; if both exist, "[tData].[Site], [tData].[Depth]".
        Dim strField As String, intPosition As Integer
        Dim blnFound As Boolean, strPhase As String, strSinglePhase As String
        Dim intIndex As Integer

        Try
            strReturnPhase = ""

            If strGivenTableName Is Nothing Or astrGivenAllReservedFields Is Nothing Or aGivenAllFieldsCollection Is Nothing Or aintGivenIndexCollection Is Nothing Then
                Return False
            End If

            blnFound = False
            strPhase = ""
            strSinglePhase = ""
            ' Starts at element 0 of the index array, unlike the overload below. An index beyond
            ' the reserved-field array throws, and the result is cleared.
            For intIndex = 0 To UBound(aintGivenIndexCollection, 1)
                intPosition = aintGivenIndexCollection(intIndex)

                strField = astrGivenAllReservedFields(intPosition)

                If FindGivenTextInArrayAndMakeupSelectPhase(strGivenTableName, strField, aGivenAllFieldsCollection, strSinglePhase) Then
                    If Len(strReturnPhase) = 0 Then
                        strReturnPhase = strSinglePhase
                    Else
                        strReturnPhase = strReturnPhase & ", " & strSinglePhase
                    End If
                End If
            Next

            ' False when no listed field was present, so callers can tell an empty select list
            ' from a usable one.
            If Len(strReturnPhase) = 0 Then
                Return False
            End If

            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            strReturnPhase = ""
            Return False
        End Try
    End Function

    ' Date: 01/25/10 .
    'make up a whole select phase and return a copy of found phases (pseudo)
    ' *** the difference is that it will not scan until find everything 
    '     so that you can avoid something that's implicit on the form but does not mean to be found.
    Public Function FindGivenTextInArrayAndMakeupSelectPhaseAsWhole(ByVal strGivenTableName As String, ByVal astrGivenAllReservedFields() As String, ByVal aintGivenIndexCollection() As Integer, ByRef aintReturnInOutBooleanCollection() As Boolean, ByVal aGivenAllFieldsCollection As ArrayList, ByRef strReturnPhase As String) As Boolean
        ' Same assembly as the overload above. It also records in
        ' aintReturnInOutBooleanCollection, at the loop position, whether that field was found, so
        ' the caller can see which fields made it into the phrase.
        Dim strField As String, intPosition As Integer
        Dim blnFound As Boolean, strPhase As String, strSinglePhase As String
        Dim intIndex As Integer

        Try
            strReturnPhase = ""

            If strGivenTableName Is Nothing Or astrGivenAllReservedFields Is Nothing Or aGivenAllFieldsCollection Is Nothing Or aintGivenIndexCollection Is Nothing Then
                Return False
            End If

            blnFound = False
            strPhase = ""
            strSinglePhase = ""
            ' This loop starts at element 1, so element 0 of the index array is ignored and flag 0
            ' keeps whatever the caller set. The flag array needs at least as many elements as the
            ' index array, or the write below throws.
            For intIndex = 1 To UBound(aintGivenIndexCollection, 1)
                intPosition = aintGivenIndexCollection(intIndex)

                strField = astrGivenAllReservedFields(intPosition)

                If FindGivenTextInArrayAndMakeupSelectPhase(strGivenTableName, strField, aGivenAllFieldsCollection, strSinglePhase) Then
                    If Len(strReturnPhase) = 0 Then
                        strReturnPhase = strSinglePhase
                    Else
                        strReturnPhase = strReturnPhase & ", " & strSinglePhase
                    End If
                    ' The flag goes at the position within the index array, not at the
                    ' reserved-field index it points to.
                    aintReturnInOutBooleanCollection(intIndex) = True
                Else
                    aintReturnInOutBooleanCollection(intIndex) = False
                End If
            Next

            If Len(strReturnPhase) = 0 Then
                Return False
            End If

            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            strReturnPhase = ""
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Looks for the field among the collection items by their FieldValidValue property, ignoring
    ''' case. On a hit it writes the table and field names as given, each in square brackets. The
    ''' items are reached by late binding, so each must expose FieldValidValue; one that does not
    ''' throws, which is shown and yields False.
    ''' </summary>
    Public Function FindGivenTextInArrayAndMakeupSelectPhase(ByVal strGivenTableName As String, ByVal strGivenFieldName As String, ByVal aGivenAllFieldsCollection As ArrayList, ByRef strReturnPhase As String) As Boolean
        Try
            Dim intIndex As Integer, blnFound As Boolean
            strReturnPhase = ""

            If strGivenTableName Is Nothing Or strGivenFieldName Is Nothing Or aGivenAllFieldsCollection Is Nothing Then
                Return False
            End If

            ' Empty names are rejected before the scan, so no "[]" reference can be produced.
            If Len(strGivenTableName) = 0 Or Len(strGivenFieldName) = 0 Then Return False

            blnFound = False
            For intIndex = 0 To aGivenAllFieldsCollection.Count - 1
                If strGivenFieldName.ToUpper() = aGivenAllFieldsCollection(intIndex).FieldValidValue.ToUpper() Then
                    blnFound = True
                    strReturnPhase = "[" & strGivenTableName & "].[" & strGivenFieldName & "]"
                    Exit For
                End If
            Next

            Return blnFound
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            strReturnPhase = ""
            Return False
        End Try
    End Function

    ' error 2018
    ' Date: 01/21/10 .  Comment: added intReturnPosition = -1, so when call this function, you don't have to give it.

    'PhraseMe:Phrase(InReservedNameList, C) True = Found, False = Not Found
    Public Function InReservedArrayList(ByVal strGivenName As String, ByVal aGivenArrayList As ArrayList, Optional ByRef intReturnPosition As Integer = -1) As Boolean
        ' Case-insensitive search of the items' ToString values. On a hit the zero-based position
        ' comes back through intReturnPosition; otherwise it is -1. Errors such as a Nothing name
        ' or list give False silently, with no message box.
        Try
            ' Reset first so a miss or an exception never leaves a stale position from an earlier
            ' call.
            intReturnPosition = -1
            Dim intFindPos As Integer

            For intFindPos = 0 To aGivenArrayList.Count - 1
                If aGivenArrayList(intFindPos).ToString.ToUpper = strGivenName.ToUpper Then
                    intReturnPosition = intFindPos
                    Return True
                End If
            Next

            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ' Check if given text is in the standard name pool array list.
    Public Function InReservedMajorFourFields(ByVal strGivenName As String) As Boolean
        ' Only slots 1 to 4 of astrReservedFieldTranslated_tData are compared; slot 0 is skipped.
        ' Any exception, including a Nothing entry in those slots, is swallowed and reported as
        ' not found.
        Try
            Dim intIndex As Integer
            For intIndex = 1 To 4
                If (astrReservedFieldTranslated_tData(intIndex).ToUpper = strGivenName.ToUpper) Then
                    Return True
                End If
            Next
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ' (Project: ValiTest)(Module: modAction) PhraseMe: Phrase(InReservedFieldList, C): True = All Fields Are In List, False = Some Field(s) Not In List
    Public Function InReservedFieldList(ByVal strGivenNames() As String, ByVal objGivenWholeArrayList As ArrayList, ByRef strReturnField As String) As Boolean
        ' Checks that every required name in strGivenNames exists as a FieldValidValue in the
        ' field list. A Nothing or empty input on either side is treated as a caller mistake and
        ' returns False with "Wrong input". For names {"Site","Depth"} and a list holding only
        ' Site, the result is False with "Field [Depth] is needed in this application."
        Try
            Dim blnResult As Boolean = False
            If strGivenNames Is Nothing Then
                blnResult = True
            ElseIf strGivenNames.Length = 0 Then
                blnResult = True
            End If

            If objGivenWholeArrayList Is Nothing Then
                blnResult = True
            ElseIf objGivenWholeArrayList.Count = 0 Then
                blnResult = True
            End If

            If blnResult Then
                strReturnField = "Wrong input"
                Return False
            End If

            Dim intIndex1 As Integer, intIndex2 As Integer
            Dim strNamesFrompool As String, strNamesFromData As String

            Dim blnFound As Boolean = False
            ' Stops at the first missing name, so only one missing field is reported per call even
            ' when several are absent.
            For intIndex1 = 0 To strGivenNames.Length - 1
                strNamesFrompool = strGivenNames(intIndex1)
                blnFound = False
                For intIndex2 = 0 To objGivenWholeArrayList.Count - 1
                    strNamesFromData = objGivenWholeArrayList(intIndex2).FieldValidValue
                    If strNamesFrompool.ToUpper = strNamesFromData.ToUpper Then
                        blnFound = True
                        Exit For
                    End If
                Next

                If Not blnFound Then
                    strReturnField = "Field [" & strNamesFrompool & "] is needed in this application."
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            strReturnField = ""
            Return False
        End Try
    End Function

    ' error 2037
    Public Function CheckReservedField(ByVal strGivenFieldName As String, ByRef strReturnTranslatedFieldName As String, ByVal objGivenGroupControl As Control, ByVal objGivenTranslateRefGroupControl As Control, ByRef blnReturnFoundField As Boolean) As Boolean
        ' The two group controls are treated as parallel lists. The child whose Tag equals the
        ' field name holds the entered value, and the child at the same index in the translation
        ' group holds the translated name in its Tag. Both groups therefore need children in the
        ' same order; a shorter second group or a missing Tag throws and ends in False.
        Try
            Dim intIndex As Integer

            blnReturnFoundField = False
            For intIndex = 0 To (objGivenGroupControl.Controls.Count - 1)
                If objGivenGroupControl.Controls(intIndex).Tag.ToString.ToUpper = strGivenFieldName.ToUpper Then
                    blnReturnFoundField = True
                    strReturnTranslatedFieldName = objGivenTranslateRefGroupControl.Controls(intIndex).Tag.ToString

                    ' A value of "Null" in any case, or text that is empty once spaces are
                    ' removed, counts as empty. The field still counts as found, so callers can
                    ' tell an empty entry (found True, result False) from a missing one (found
                    ' False, result False).
                    If objGivenGroupControl.Controls(intIndex).Text.ToUpper = "Null".ToUpper Or Len(objGivenGroupControl.Controls(intIndex).Text.Replace(" ", "")) = 0 Then
                        MessageBox.Show("Field can not be empty: " & strGivenFieldName, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Return False    'Data Flag Could be Legal Empty.
                    End If

                    Return True
                End If
            Next

            ' Reached only when no child Tag matches; blnReturnFoundField stays False.
            Return False
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ' error 2038
    Public Function CheckReservedField(ByVal strGivenFieldName As String, ByRef strReturnTranslatedFieldName As String, ByVal ctrGivenGroupControl As Control, ByVal ctrGivenTranslateRefGroupControl As Control, ByRef strReturnErrorMsg As String) As Boolean
        ' Same parallel-group lookup as the overload above, but silent. Instead of a warning box
        ' it returns the reason in strReturnErrorMsg, with different texts for an empty entry and
        ' for a field that is not on the form.
        Try
            Dim intIndex As Integer

            strReturnErrorMsg = ""
            ' Both outputs are cleared first, so on a miss the translated name is empty and only
            ' the message explains why.
            strReturnTranslatedFieldName = ""

            For intIndex = 0 To (ctrGivenGroupControl.Controls.Count - 1)
                If strGivenFieldName.ToUpper = ctrGivenGroupControl.Controls(intIndex).Tag.ToString.ToUpper Then
                    strReturnTranslatedFieldName = ctrGivenTranslateRefGroupControl.Controls(intIndex).Tag.ToString
                    If ctrGivenGroupControl.Controls(intIndex).Text.ToUpper = "Null".ToUpper Or Len(ctrGivenGroupControl.Controls(intIndex).Text.Replace(" ", "")) = 0 Then
                        strReturnErrorMsg = "Field entry is empty: " & strGivenFieldName
                        Return False    'Data Flag Could be Legal Empty.
                    End If

                    Return True
                End If
            Next

            strReturnErrorMsg = "Field is not found: " & strGivenFieldName
            Return False
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            strReturnErrorMsg = Err.Description
            Return False
        End Try
    End Function

    'error 2045
    ' create user defined table with given name
    Public Function MakeSimpleUserDefinedTable(ByVal strGivenDBPath As String, ByVal strGivenTableName As String, ByVal aGivenFieldList As ArrayList) As Boolean
        ' Builds one CREATE TABLE statement from clsValidValueList items through
        ' CreateTableFieldPhaseWithVVL. It then drops any table with the same name and creates the
        ' new one, with an autoincrement ID primary key ahead of the listed columns. Items whose
        ' type the phrase builder rejects are left out without notice.
        Try

            Dim strFinalTableName As String, strField As String, strPiece As String
            Dim strConnectionString As String
            Dim objConnection As OleDbConnection, objCommand As OleDbCommand
            Dim intIndex As Integer

            Try

                strFinalTableName = ""

                strField = ""
                strPiece = ""
                For intIndex = 0 To aGivenFieldList.Count - 1
                    strPiece = ""
                    ' Each list item is converted to the parameter type at run time, so every item
                    ' must be a clsValidValueList; anything else throws and the whole creation
                    ' fails.
                    If CreateTableFieldPhaseWithVVL(aGivenFieldList(intIndex), strPiece) Then
                        strField = strField & strPiece
                    End If
                Next

                ' Every piece ends in ", ", so the last two characters are cut off. "[Site]
                ' TEXT(50), [Depth] DOUBLE, " becomes "[Site] TEXT(50), [Depth] DOUBLE", giving
                ' "CREATE TABLE T (ID AUTOINCREMENT PRIMARY KEY, [Site] TEXT(50), [Depth]
                ' DOUBLE)". If no field produced a piece, Mid gets a negative length and throws
                ' before the database is touched.
                strField = Mid(strField, 1, Len(strField) - 2)
                strFinalTableName = "CREATE TABLE " & strGivenTableName & " (ID AUTOINCREMENT PRIMARY KEY, " & strField & ")"

                objCommand = New OleDbCommand
                ' Points the shared connection builder at this file. TableExist below sets the
                ' same path again, so the connection string read here stays valid.
                g_objDbConnString.ConnectionFilePath = strGivenDBPath
                strConnectionString = g_objDbConnString.ConnectionString

                objConnection = New OleDbConnection
                objConnection.ConnectionString = strConnectionString
                objConnection.Open()
                objCommand.Connection = objConnection

                ' The existing table and all its rows are removed before the create runs, so a
                ' failing CREATE leaves the database without that table.
                If TableExist(strGivenTableName, strGivenDBPath) Then
                    objCommand.CommandText = "DROP TABLE " & "[" & strGivenTableName & "]"
                    objCommand.ExecuteNonQuery()
                End If

                objCommand.CommandText = strFinalTableName
                objCommand.ExecuteReader()
                objConnection.Close()
                Return True
            Catch ex As Exception
                MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' The connection may still be Nothing if the failure happened before it was
                ' created.
                If objConnection IsNot Nothing Then objConnection.Close()
                Return False
            End Try
        Finally
            ' The outer Try runs this collection on every exit, whether the inner block succeeded
            ' or not.
            Call GC.Collect()
        End Try

    End Function

    'error 2046
    ' create user defined table with given name
    Public Function MakeUserDefinedTable(ByVal strGivenDBPath As String, ByVal strGivenTableName As String, ByVal aGivenFieldList As ArrayList) As Boolean
        ' Same drop-and-create sequence as MakeSimpleUserDefinedTable, but for clsTableField items
        ' through CreateTableFieldPhase. The table always gets two extra TEXT(50) columns,
        ' systemFlag and QAFlag, after the listed fields. Together with ID, these are the names
        ' the schema-reading routine further down can skip when reading the table back.
        Try

            Dim strFinalTableName As String, strField As String, strPiece As String
            Dim strConnectionString As String
            Dim objConnection As OleDbConnection, objCommand As OleDbCommand
            Dim intIndex As Integer

            Try

                strFinalTableName = ""

                strField = ""
                strPiece = ""
                For intIndex = 0 To aGivenFieldList.Count - 1
                    strPiece = ""
                    If CreateTableFieldPhase(aGivenFieldList(intIndex), strPiece) Then
                        strField = strField & strPiece
                    End If
                Next

                ' Trims the trailing ", " of the last piece. With no usable field, the negative
                ' length makes Mid throw, and nothing is dropped or created.
                strField = Mid(strField, 1, Len(strField) - 2)
                strFinalTableName = "CREATE TABLE " & strGivenTableName & " (ID AUTOINCREMENT PRIMARY KEY, " & strField & ", systemFlag TEXT(50), QAFlag TEXT(50))"

                objCommand = New OleDbCommand
                g_objDbConnString.ConnectionFilePath = strGivenDBPath
                strConnectionString = g_objDbConnString.ConnectionString

                objConnection = New OleDbConnection
                objConnection.ConnectionString = strConnectionString
                objConnection.Open()
                objCommand.Connection = objConnection

                If TableExist(strGivenTableName, strGivenDBPath) Then
                    objCommand.CommandText = "DROP TABLE " & "[" & strGivenTableName & "]"
                    objCommand.ExecuteNonQuery()
                End If

                objCommand.CommandText = strFinalTableName
                objCommand.ExecuteReader()
                objConnection.Close()
                Return True
            Catch ex As Exception
                MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
                If objConnection IsNot Nothing Then objConnection.Close()
                Return False
            End Try
        Finally
            Call GC.Collect()
        End Try

    End Function

    'error 2047
    ' Date: 26/01/2009
    Public Function CreateTableFieldPhaseWithVVL(ByVal objGivenField As clsValidValueList, ByRef strReturnedSQLPhase As String) As Boolean
        ' Turns one field description into a "[name] TYPE, " column phrase for CREATE TABLE. An
        ' empty data format means TEXT, and FieldCategory is used as the text length. The trailing
        ' ", " is left for the caller to trim after the last field.
        Try

            If objGivenField Is Nothing Then Return False
            If Len(objGivenField.FieldName) = 0 Then Return False

            Dim strName As String, strFinalName As String, strFinalDataType As String
            Dim strLenOrPass As String, strCategory As String

            strName = "[" & objGivenField.FieldName & "]"
            If Len(objGivenField.FieldDataFormat) = 0 Then
                strFinalDataType = "TEXT"
            Else
                strFinalDataType = objGivenField.FieldDataFormat
            End If
            strLenOrPass = objGivenField.FieldCategory

            ' Type names may arrive in .NET form; a "system." prefix is removed before matching,
            ' so "system.double" is matched as DOUBLE.
            If InStr(strFinalDataType, "system.", CompareMethod.Text) > 0 Then
                strFinalDataType = strFinalDataType.Replace("system.", "")
            End If

            Select Case strFinalDataType.ToUpper
                Case "TEXT", "STRING"
                    ' An empty category gives TEXT(255), the widest Jet text column. Otherwise the
                    ' category string is inserted as the width: "50" gives "[Site] TEXT(50), ".
                    If Len(strLenOrPass) = 0 Then
                        strReturnedSQLPhase = strName & " TEXT(255), "
                    Else
                        strReturnedSQLPhase = strName & " TEXT(" & strLenOrPass & "), "
                    End If
                ' These names are valid Jet SQL types as written, so they are passed through
                ' unchanged.
                Case "DATE", "DATETIME", "DOUBLE", "SINGLE", "FLOAT", "INTEGER"
                    strReturnedSQLPhase = strName & " " & strFinalDataType & ", "

                Case "YESNO", "BOOLEAN"
                    strReturnedSQLPhase = strName & " YESNO, "

                Case "MEMO"
                    strReturnedSQLPhase = strName & " MEMO, "

                Case "INT32", "INT16", "INT64"
                    strReturnedSQLPhase = strName & " INTEGER, "

                ' In this variant Decimal values are stored as DOUBLE, while CreateTableFieldPhase
                ' creates a DECIMAL column.
                Case "Decimal".ToUpper
                    strReturnedSQLPhase = strName & " DOUBLE, "

                ' Any other type returns False with no phrase, so the caller leaves the field out
                ' of the table.
                Case Else
                    Return False
            End Select
            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    'error 2048
    Public Function CreateTableFieldPhase(ByVal objGivenField As clsTableField, ByRef strReturnedSQLPhase As String) As Boolean
        ' Same column-phrase builder for clsTableField: the type comes from FieldDataType and the
        ' text length from FieldDataFormat. The lowercase names from ConvertDataType pass through.
        ' "system.integer" gives "[n] INTEGER, ", "system.decimal" gives DECIMAL, and "N/A" falls
        ' to Case Else and returns False.
        Try

            If objGivenField Is Nothing Then Return False
            If Len(objGivenField.FieldName) = 0 Then Return False

            Dim strName As String, strFinalName As String, strFinalDataType As String
            Dim strLenOrPass As String

            strName = "[" & objGivenField.FieldName & "]"
            If Len(objGivenField.FieldDataType) = 0 Then
                strFinalDataType = "TEXT"
            Else
                strFinalDataType = objGivenField.FieldDataType
            End If
            strLenOrPass = objGivenField.FieldDataFormat

            If InStr(strFinalDataType, "system.", CompareMethod.Text) > 0 Then
                strFinalDataType = strFinalDataType.Replace("system.", "")
            End If

            Select Case strFinalDataType.ToUpper
                Case "TEXT", "STRING"
                    ' No length, or a length of 0, gives a MEMO column instead of TEXT. A
                    ' FieldDataFormat that is not a whole number makes CInt throw, which is shown
                    ' and returns False.
                    If Len(strLenOrPass) = 0 OrElse CInt(strLenOrPass) = 0 Then
                        strReturnedSQLPhase = strName & " MEMO, "
                    Else
                        strReturnedSQLPhase = strName & " TEXT(" & strLenOrPass & "), "
                    End If
                Case "DATE", "DATETIME", "DOUBLE", "SINGLE", "FLOAT", "INTEGER"
                    strReturnedSQLPhase = strName & " " & strFinalDataType & ", "

                Case "YESNO", "BOOLEAN"
                    strReturnedSQLPhase = strName & " YESNO, "

                Case "INT32", "INT16", "INT64"
                    strReturnedSQLPhase = strName & " INTEGER, "

                Case "Decimal".ToUpper
                    strReturnedSQLPhase = strName & " DECIMAL, "

                Case "byte".ToUpper
                    strReturnedSQLPhase = strName & " BYTE, "

                Case "Currency".ToUpper
                    strReturnedSQLPhase = strName & " CURRENCY, "

                Case "guid".ToUpper
                    strReturnedSQLPhase = strName & " GUID, "

                Case Else
                    Return False
            End Select
            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    ' error 2049
    ' Date: 12/31/07 .  Comment: once wildcard is found, double check if it's [like] or [iif] or []() phrase
    Public Function WildCardInFunctionChecking(ByRef strGivenValue As String) As Boolean
        ' Converts Access-style wildcards to SQL-standard ones, "*" to "%" and "?" to "_". This
        ' happens only when the value contains all three of "(", " like" and "iif", ignoring case.
        ' "iif([A] like 'x*', 1, 0)" becomes "iif([A] like 'x%', 1, 0)" with True; a value missing
        ' any of the three is left unchanged with False.
        If Not InStr(strGivenValue, "(", CompareMethod.Text) = 0 _
           And Not InStr(strGivenValue, " like", CompareMethod.Text) = 0 _
           And Not InStr(strGivenValue, "iif", CompareMethod.Text) = 0 Then

            strGivenValue = strGivenValue.Replace("*", "%")
            strGivenValue = strGivenValue.Replace("?", "_")
            Return True
        End If

        Return False
    End Function

    ' error 2050
    ' Date: 11/20/07 .  Comment: check " ' empty 
    Public Function QuoteAndAllEmptyChecking(ByRef strGivenValue As String) As Boolean
        ' A value that is empty or only spaces is replaced by the literal Null. A Nothing value
        ' throws to the caller, as this function has no Try.
        If Len(strGivenValue.Replace(" ", "")) = 0 Then
            strGivenValue = "Null"
            Return True
        End If

        ' Wraps a plain value in double quotes only when it has no "(" and no quote of either kind
        ' already; abc comes back as "abc" with the quotes added, and True. Values such as 'abc'
        ' or Len(x) are left as they are, and False is returned.
        If InStr(strGivenValue, "(", CompareMethod.Text) = 0 AndAlso (InStr(strGivenValue, """", CompareMethod.Text) = 0 And InStr(strGivenValue, "'", CompareMethod.Text) = 0) Then
            strGivenValue = """" & strGivenValue & """"
            Return True
        End If

        Return False
    End Function

    ' error 2051
    ' Date: 12/28/07 .  Comment:  check name validation; blnGivenAsAll = True, popup message, False, no popup.
    Public Function NameChecking(ByVal strGivenName As String, ByVal blnGivenAsAll As Boolean, ByRef strReturnMsg As String) As Boolean
        ' Validates a file, table or worksheet name in two stages: first any character from the
        ' illegal list, then a whole-name match against a few reserved words, both ignoring case.
        ' The first problem found ends the check with False. blnGivenAsAll chooses between a
        ' message box and appending the text to strReturnMsg. That string is added to, never
        ' cleared, so one message can collect the results of several calls.
        Dim strAllReservedNames() As String, intIndex As Integer
        Dim aIllegalCharacters() As String
        Try
            ' A Nothing or empty name fails quietly, with neither a box nor a message.
            If strGivenName Is Nothing Or Len(strGivenName) = 0 Then Return False

            aIllegalCharacters = New String() _
                 {"~", "`", "!", "@", "#", "$", "%", "^", "&", "*", "(", ")", "-", "=", "+", "{", "[", "}", "]", "<", ">", "?", "/", "\", "|", ":", ";", """", "'"}


            'check non-allowed characters first
            For intIndex = 0 To aIllegalCharacters.Length - 1
                ' InStr returns a position, and any nonzero position counts as True here.
                ' Underscore, period and space are not in the list, so "Lab_Data.2" passes this
                ' stage.
                If InStr(strGivenName, aIllegalCharacters(intIndex), CompareMethod.Text) Then
                    If blnGivenAsAll Then
                        MessageBox.Show("Symbol  " & aIllegalCharacters(intIndex) & "  in " & strGivenName & " is not allowed in a file/table/worksheet name", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        strReturnMsg = strReturnMsg & vbCrLf & "Symbol  " & aIllegalCharacters(intIndex) & "  in " & strGivenName & " is not allowed in a file/table/worksheet name"
                    End If
                    Return False
                End If
            Next

            'check non-allowed name
            strAllReservedNames = New String() {"Value", "Date", "Now", "Month", "Year", "Day"}
            ' Only whole-name matches are refused: "Date" fails, while "SampleDate" passes.
            For intIndex = 0 To strAllReservedNames.Length - 1
                If strAllReservedNames(intIndex).ToLower = strGivenName.ToLower Then
                    If blnGivenAsAll Then
                        MessageBox.Show("Name  " & strAllReservedNames(intIndex) & "  is not allowed in a file/table/worksheet name", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        strReturnMsg = strReturnMsg & vbCrLf & "Name  " & strAllReservedNames(intIndex) & "  is not allowed in a file/table/worksheet name"
                    End If
                    Return False
                End If
            Next

            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ' error 2052
    ' Date: 11/07/08 .  Comment: using Null instead of Nothing
    Public Function GetSQL_InConditionPhase(ByVal objGivenField As clsValidValueList, ByVal strGivenValue As String, ByRef strReturnString As String, ByVal intGivenDBTypeIndex As Integer) As Boolean

        ' Builds one WHERE-style condition for a field from the .NET type name in FieldDataFormat;
        ' the column is named by FieldValidValue, not FieldName. An empty string value is the only
        ' case that asks the user, through frmAskAboutNull, whether empty means an empty string,
        ' NULL or either.
        Try
            Dim strFieldString As String, frmAskNull As frmAskAboutNull
            strFieldString = "[" & objGivenField.FieldValidValue & "]"

            Select Case objGivenField.FieldDataFormat.ToLower
                Case "system.string"
                    If Len(strGivenValue) = 0 Then
                        frmAskNull = New frmAskAboutNull
                        frmAskNull.ShowDialog()
                        ' A choice index other than 0, 1 or 2 sets nothing, so strReturnString
                        ' keeps whatever the caller passed in.
                        If frmAskNull.UserChoiceIndex = 0 Then strReturnString = strFieldString & " = ''"
                        If frmAskNull.UserChoiceIndex = 1 Then strReturnString = strFieldString & " IS NULL"
                        If frmAskNull.UserChoiceIndex = 2 Then strReturnString = strFieldString & " = '' OR " & strFieldString & " IS NULL"
                    Else
                        ' The value goes to the connection builder together with the database type
                        ' index. Whatever comes back is appended directly after the bracketed
                        ' field name, without the " = " the other branches add.
                        g_objDbConnString.SingleQuoteHandlderWithEqualSymbol(intGivenDBTypeIndex, strGivenValue)
                        strReturnString = strFieldString & strGivenValue
                    End If

                Case "system.datetime"
                    If Len(strGivenValue) = 0 Then
                        strReturnString = strFieldString & " IS NULL"
                    Else
                        ' Date values are wrapped in # delimiters, the Access date literal form,
                        ' giving "[field] = #value#".
                        strReturnString = strFieldString & " = #" & strGivenValue & "#"
                    End If

                Case Else
                    ' Numbers and other types are inserted unquoted; an empty value becomes an IS
                    ' NULL test.
                    If Len(strGivenValue) = 0 Then
                        strReturnString = strFieldString & " IS NULL"
                    Else
                        strReturnString = strFieldString & " = " & strGivenValue
                    End If

            End Select

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ' error 2053
    Public Function GetSQL_InValuePhase_WithoutAdditionField(ByVal objGivenField As clsValidValueList, ByVal strGivenValue As String, ByRef strReturnString As String, ByVal intGivenDBTypeIndex As Integer) As Boolean

        ' Produces "[field] = value" text like the condition builder, with no dialog shown. An
        ' empty value becomes "= NULL" instead of "IS NULL", the form an assignment takes. For
        ' string and date fields the word NULL in any case also counts as empty; for other types
        ' only an empty value does.
        Try
            Dim strFieldString As String

            strFieldString = "[" & objGivenField.FieldValidValue & "]"

            Select Case objGivenField.FieldDataFormat.ToLower
                Case "system.string"
                    If Len(strGivenValue) = 0 OrElse strGivenValue.ToUpper = "NULL" Then
                        strReturnString = strFieldString & " = NULL"
                    Else
                        ' As in GetSQL_InConditionPhase, the handler's output is appended straight
                        ' after the field name.
                        g_objDbConnString.SingleQuoteHandlderWithEqualSymbol(intGivenDBTypeIndex, strGivenValue)
                        strReturnString = strFieldString & strGivenValue
                    End If

                Case "system.datetime"
                    If Len(strGivenValue) = 0 OrElse strGivenValue.ToUpper = "NULL" Then
                        strReturnString = strFieldString & " = NULL"
                    Else
                        strReturnString = strFieldString & " = #" & strGivenValue & "#"
                    End If

                Case Else
                    If Len(strGivenValue) = 0 Then
                        strReturnString = strFieldString & " = NULL"
                    Else
                        strReturnString = strFieldString & " = " & strGivenValue
                    End If
            End Select

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ' error 2054
    Public Function GetSQL_InValuePhase_WithAdditionField(ByVal objGivenField As clsValidValueList, ByVal strGivenValue As String, ByRef strReturnString As String) As Boolean
        ' Writes the value exactly as given after "[field] = ", with no quoting, null handling or
        ' type check. The caller must therefore pass a ready SQL literal or expression.
        Try

            Dim strFieldString As String

            strFieldString = "[" & objGivenField.FieldValidValue & "]"
            strReturnString = strFieldString & " = " & strGivenValue
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ' error 2055
    Public Sub CleanLabelAndTextAndResetFont(ByVal objGivenGroupControl As Control, _
                                             ByVal objGivenTooTip As ToolTip)
        ' Resets every child of the group to a blank, hidden state: black, regular 8.25 pt
        ' Microsoft Sans Serif, no tooltip. Clearing Tag matters because CheckReservedField finds
        ' fields by child Tag, so a cleared group matches no field name.
        Try
            Dim intIndex As Integer
            For intIndex = 0 To objGivenGroupControl.Controls.Count - 1
                objGivenGroupControl.Controls(intIndex).Text = ""
                objGivenGroupControl.Controls(intIndex).Tag = ""
                objGivenGroupControl.Controls(intIndex).Visible = False
                objGivenGroupControl.Controls(intIndex).ForeColor = Color.Black
                objGivenGroupControl.Controls(intIndex).Font = New Font("Microsoft Sans Serif", _
                                                                        8.25!, _
                                                                        FontStyle.Regular, _
                                                                        GraphicsUnit.Point, _
                                                                        CType(0, Byte))

                objGivenTooTip.SetToolTip(objGivenGroupControl.Controls(intIndex), "")
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ' error 2110
    ' Date: 07/27/08 .
    Public Function FinalScanDatagrid(ByRef dtvGivenDataGridView As DataGridView, _
                                      ByRef dtbGivenDataTable As DataTable, _
                                      ByRef blnReturnChanged As Boolean) As Boolean
        ' Commits pending edits and reports whether the table holds unsaved changes.
        ' blnReturnChanged is only ever set to True here, never cleared, so the caller must set it
        ' to False before the call.
        Try
            Dim intIndex As Integer
            If dtbGivenDataTable Is Nothing Then Return False
            ' Moving the current cell to the first cell makes the grid leave the cell being
            ' edited, which pushes its value into the bound row before the rows are ended below.
            If dtvGivenDataGridView.RowCount > 0 Then dtvGivenDataGridView.CurrentCell = dtvGivenDataGridView.Rows(0).Cells(0)

            For intIndex = 0 To dtbGivenDataTable.Rows.Count - 1
                ' Ending each row's edit applies proposed values, so RowState reflects them in the
                ' next loop.
                dtbGivenDataTable.Rows(intIndex).EndEdit()
            Next

            For intIndex = 0 To dtbGivenDataTable.Rows.Count - 1
                ' Added, Modified and Deleted rows all count as changes; the scan stops at the
                ' first one.
                If dtbGivenDataTable.Rows(intIndex).RowState <> DataRowState.Unchanged Then
                    blnReturnChanged = True
                    Exit For
                End If
            Next

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' The edits could not all be ended, so the caller is told there may be changes to save.
            blnReturnChanged = True
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Upper-cases the type and strips "SYSTEM.", so "Double" and "system.double" both count as
    ''' numeric. ConvertDataType's "system.integer" and "system.decimal" match, while "system.byte"
    ''' does not. A Nothing field or type is treated as not numeric.
    ''' </summary>
    Public Function IsNumericField(ByVal objGivenField As clsTableField) As Boolean
        Try
            Dim strType As String = objGivenField.FieldDataType.ToUpper.Replace("SYSTEM.", "")
            If strType = "DOUBLE" _
               OrElse strType = "SINGLE" _
               OrElse strType = "INTEGER" _
               OrElse strType = "FLOAT" _
               OrElse strType = "INT16" _
               OrElse strType = "INT32" _
               OrElse strType = "INT64" _
               OrElse strType = "Decimal".ToUpper Then
                Return True
            End If

            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Here the format must carry the full .NET name, such as "System.Int32" from
    ''' DataType.ToString, compared case-insensitively; a bare "Double" does not match.
    ''' </summary>
    Public Function IsNumericField(ByVal objGivenField As clsValidValueList) As Boolean
        Try
            If objGivenField.FieldDataFormat.ToUpper = "SYSTEM.DOUBLE" _
               OrElse objGivenField.FieldDataFormat.ToUpper = "SYSTEM.SINGLE" _
               OrElse objGivenField.FieldDataFormat.ToUpper = "SYSTEM.INTEGER" _
               OrElse objGivenField.FieldDataFormat.ToUpper = "SYSTEM.FLOAT" _
               OrElse objGivenField.FieldDataFormat.ToUpper = "SYSTEM.INT16" _
               OrElse objGivenField.FieldDataFormat.ToUpper = "SYSTEM.INT32" _
               OrElse objGivenField.FieldDataFormat.ToUpper = "SYSTEM.INT64" _
               OrElse objGivenField.FieldDataFormat.ToUpper = "SYSTEM.Decimal".ToUpper Then
                Return True
            End If

            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Matches only the bare names DATE and DATETIME, case-insensitively; no prefix is stripped in
    ''' this overload.
    ''' </summary>
    Public Function IsDateTimeField(ByVal objGivenField As clsTableField) As Boolean
        Try
            If objGivenField.FieldDataType.ToUpper = "DATE" OrElse objGivenField.FieldDataType.ToUpper = "DATETIME" Then
                Return True
            End If

            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Needs the prefixed form, "System.DateTime" or "System.Date" in any case; a Nothing field or
    ''' format gives False.
    ''' </summary>
    Public Function IsDateTimeField(ByVal objGivenField As clsValidValueList) As Boolean
        Try
            If objGivenField.FieldDataFormat.ToUpper = "SYSTEM.DATE" OrElse objGivenField.FieldDataFormat.ToUpper = "SYSTEM.DATETIME" Then
                Return True
            End If

            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ' error 2115
    ' Date: 12/03/09 .
    Public Function AdvancedExtractNumerical(ByVal strGivenString As String, _
                                             ByRef strReturnPrefix As String, _
                                             ByRef strReturnSuffix As String, _
                                             ByRef strReturnValue As String, _
                                             ByRef blnReturnIsInteger As Boolean, _
                                             ByRef blnNumericAlltogether As Boolean) As Boolean

        ' Splits a value into the text before the first digit, the digits and points, and the text
        ' after. Spaces are removed first, so "<12.5 mg" gives prefix "<", value "12.5", suffix
        ' "mg", not an integer. Digits found after the suffix has started are still added to the
        ' value but clear blnNumericAlltogether: "1a2" gives value "12", suffix "a" and False.
        If Len(strGivenString) = 0 Then Return False

        Dim intIndex As Integer
        Dim strPrefix As String = "", strSuffix As String = ""
        Dim strOnePiece As String, strAllNumeric As String = ""
        strOnePiece = ""
        Dim blnBefore As Boolean = True
        blnNumericAlltogether = True

        strGivenString = strGivenString.Replace(" ", "")

        Try

            ' Mid is 1-based. Each character is either part of the number (a digit or ".") or
            ' text. Text goes to the prefix until the first digit appears and to the suffix after
            ' that.
            For intIndex = 1 To Len(strGivenString)
                strOnePiece = Mid(strGivenString, intIndex, 1)
                If IsNumeric(strOnePiece) Or strOnePiece = "." Then
                    strAllNumeric = strAllNumeric & strOnePiece
                    blnBefore = False
                    If Len(strSuffix) > 0 Then blnNumericAlltogether = False
                Else
                    If blnBefore Then
                        strPrefix = strPrefix & strOnePiece
                    Else
                        strSuffix = strSuffix & strOnePiece
                    End If
                End If
            Next

            ' With no digit at all, blnReturnIsInteger is not assigned and keeps the caller's
            ' value; otherwise any "." makes it False.
            If Len(strAllNumeric) > 0 Then
                blnReturnIsInteger = True
                For intIndex = 1 To Len(strAllNumeric)
                    strOnePiece = Mid(strAllNumeric, intIndex, 1)
                    If strOnePiece = "." Then blnReturnIsInteger = False
                Next
            End If

            strReturnPrefix = strPrefix
            strReturnSuffix = strSuffix
            strReturnValue = strAllNumeric
            blnReturnIsInteger = blnReturnIsInteger

            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function

    ' error 2116
    ' Date: 12/04/09 .  Comment: update impacted components.
    Public Function AdvancedExtractNumerical(ByVal strGivenString As String, _
                                             ByRef strReturnPrefix As String, _
                                             ByRef strReturnSuffix As String, _
                                             ByRef strReturnValue As String, _
                                             ByRef blnReturnIsInteger As Boolean, _
                                             ByRef blnNumericAlltogether As Boolean, _
                                             ByRef blnPureNumericValue As Boolean) As Boolean
        ' Same split as the overload above, plus blnPureNumericValue, which turns False as soon as
        ' any character other than a digit or "." is seen. A string that is wholly numeric once
        ' spaces are removed skips the scan and is returned as the value unchanged.
        If Len(strGivenString) = 0 Then Return False

        Dim intIndex As Integer
        Dim strPrefix As String = "", strSuffix As String = ""
        Dim strOnePiece As String, strAllNumeric As String = ""
        strOnePiece = ""

        Dim blnBefore As Boolean = True
        blnNumericAlltogether = True
        blnPureNumericValue = True
        strGivenString = strGivenString.Replace(" ", "")
        If IsNumeric(strGivenString) Then
            strReturnValue = strGivenString
            strReturnPrefix = ""
            strReturnSuffix = ""
            blnNumericAlltogether = True
            blnPureNumericValue = True
            ' Integer test by length: the text must be as long as its truncated value. "12" stays
            ' "12" and is integer; "12.0" truncates to "12", two characters against four, so it is
            ' not.
            If Len(strGivenString) = Len(Fix(CDbl(strGivenString)).ToString) Then
                blnReturnIsInteger = True
            Else
                blnReturnIsInteger = False
            End If
            Return True
        End If

        Try

            For intIndex = 1 To Len(strGivenString)
                strOnePiece = Mid(strGivenString, intIndex, 1)
                If IsNumeric(strOnePiece) Or strOnePiece = "." Then
                    strAllNumeric = strAllNumeric & strOnePiece
                    blnBefore = False
                    If Len(strSuffix) > 0 Then blnNumericAlltogether = False
                Else
                    blnPureNumericValue = False
                    If blnBefore Then
                        strPrefix = strPrefix & strOnePiece
                    Else
                        strSuffix = strSuffix & strOnePiece
                    End If
                End If
            Next

            If Len(strAllNumeric) > 0 Then
                blnReturnIsInteger = True
                For intIndex = 1 To Len(strAllNumeric)
                    strOnePiece = Mid(strAllNumeric, intIndex, 1)
                    ' Stops at the first point, since one point is enough to decide.
                    If strOnePiece = "." Then
                        blnReturnIsInteger = False
                        Exit For
                    End If
                Next
            End If

            strReturnPrefix = strPrefix
            strReturnSuffix = strSuffix
            strReturnValue = strAllNumeric

            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function

    ' error 2117
    ' Date: 12/03/09 .  Comment: when user pass blnFromLeftToRight = False as input, it means counting from right
    Public Function AdvancedExtractNumerical(ByVal strGivenString As String, _
                                             ByVal blnFromLeftToRight As Boolean, _
                                             ByVal intPosition1 As Integer, _
                                             ByRef strReturnValue1 As String, _
                                             ByVal intPosition2 As Integer, _
                                             ByRef strReturnValue2 As String) As Boolean
        ' Counts runs of digits and points as numbered groups, from the left or, when
        ' blnFromLeftToRight is False, from the right. Groups number intPosition1 and intPosition2
        ' are copied into the two outputs. For "A12-B345" from the left, positions 1 and 2 give
        ' "12" and "345"; from the right, position 1 gives "345". The outputs are appended to, not
        ' reset, so callers should pass them in empty.
        If Len(strGivenString) = 0 Then Return False

        Dim intIndex As Integer, intPos As Integer = 0
        Dim strOnePiece As String, blnBefore As Boolean = False

        Try

            If blnFromLeftToRight Then
                For intIndex = 1 To Len(strGivenString)
                    strOnePiece = Mid(strGivenString, intIndex, 1)
                    If IsNumeric(strOnePiece) Or strOnePiece = "." Then
                        ' A group number is taken only at the first character of a run; any
                        ' non-numeric character closes the run. A position with no such group
                        ' leaves its output untouched.
                        If Not blnBefore Then intPos = intPos + 1
                        blnBefore = True
                        If intPos = intPosition1 Then strReturnValue1 = strReturnValue1 & strOnePiece
                        If intPos = intPosition2 Then strReturnValue2 = strReturnValue2 & strOnePiece
                    Else
                        blnBefore = False
                    End If
                Next
            Else
                For intIndex = Len(strGivenString) To 1 Step -1
                    strOnePiece = Mid(strGivenString, intIndex, 1)
                    If IsNumeric(strOnePiece) Or strOnePiece = "." Then
                        If Not blnBefore Then intPos = intPos + 1
                        blnBefore = True
                        ' Scanning backward, characters are prepended so each group keeps its
                        ' left-to-right order.
                        If intPos = intPosition1 Then strReturnValue1 = strOnePiece & strReturnValue1
                        If intPos = intPosition2 Then strReturnValue2 = strOnePiece & strReturnValue2
                    Else
                        blnBefore = False
                    End If
                Next
            End If

            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function

    ' error 2128
    ' Date: 05/20/10 .  Comment:  extract from the most right side
    Public Function ExtractNumericalValueFromTextString(ByVal strGivenString As String, ByRef strReturnValue As String) As Boolean
        ' Collects every digit and point in the string into one number, wherever they sit, and
        ' keeps a minus sign only in a narrow case. For "pH -7.5", the digits give "7.5" and the
        ' sign string gives "-7.5" once spaces are dropped. That string is one character longer
        ' and equals minus the number, so the result is "-7.5".
        strReturnValue = ""
        If strGivenString Is Nothing Then Return False
        If Len(strGivenString) = 0 Then Return False

        ' A string that is already numeric as a whole is returned untouched, sign and separators
        ' included.
        If IsNumeric(strGivenString) Then
            strReturnValue = strGivenString
            Return True
        End If

        Dim intIndex As Integer
        Dim strOnePiece As String, strAllNumber As String = "", strAllNumberWithAtAndLetterOnly As String = "", strCheckNumber As String = ""
        strOnePiece = ""

        Try

            For intIndex = 1 To Len(strGivenString)
                strOnePiece = Mid(strGivenString, intIndex, 1)
                If IsNumeric(strOnePiece) Or strOnePiece = "." Then
                    strAllNumber = strAllNumber & strOnePiece
                    strAllNumberWithAtAndLetterOnly = strAllNumberWithAtAndLetterOnly & strOnePiece
                ElseIf strOnePiece = "," Or strOnePiece = " " Or strOnePiece = "-" Then
                    strAllNumberWithAtAndLetterOnly = strAllNumberWithAtAndLetterOnly & strOnePiece
                End If
            Next

            strReturnValue = strAllNumber

            ' With no digits at all, the value stays empty and the function still returns True.
            If Len(strAllNumber) = 0 Then
            ElseIf Len(strAllNumberWithAtAndLetterOnly) > 0 AndAlso Len(strAllNumber) > 0 Then
                strAllNumberWithAtAndLetterOnly = strAllNumberWithAtAndLetterOnly.Replace(" ", "")
                strAllNumberWithAtAndLetterOnly = strAllNumberWithAtAndLetterOnly.Replace(",", "")
                ' And evaluates both sides, so CDbl runs whenever the lengths match. A dash
                ' between digits, as in "1-2", makes it throw, and the function returns False. Two
                ' or more dashes make the lengths differ, and the number stays unsigned.
                If Len(strAllNumberWithAtAndLetterOnly) = Len(strAllNumber) + 1 And CDbl(strAllNumberWithAtAndLetterOnly) = -CDbl(strAllNumber) Then
                    strReturnValue = "-" & strAllNumber
                End If
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ' error 2129
    ' Date: 05/20/10 .  Comment: extract from the most left side
    Public Function ExtractNumericalValueFromTextString(ByVal strGivenString As String, ByRef strReturnValue As String, ByRef strReturnText As String) As Boolean
        ' Same extraction as the two-argument overload, but it also returns, in strReturnText,
        ' every character that is neither part of the number nor a comma, space or dash. For "pH
        ' -7.5" the value is "-7.5" and the text "pH". With no digits the text is the whole input;
        ' for an input that is numeric as a whole, the text stays empty.
        strReturnValue = ""
        strReturnText = ""
        If strGivenString Is Nothing Then Return False
        If Len(strGivenString) = 0 Then Return False

        If IsNumeric(strGivenString) Then
            strReturnValue = strGivenString
            Return True
        End If

        Dim intIndex As Integer
        Dim strOnePiece As String, strAllNumber As String = "", strAllNumberWithAtAndLetterOnly As String = "", strCheckNumber As String = ""
        strOnePiece = ""

        Try

            For intIndex = 1 To Len(strGivenString)
                strOnePiece = Mid(strGivenString, intIndex, 1)
                If IsNumeric(strOnePiece) Or strOnePiece = "." Then
                    strAllNumber = strAllNumber & strOnePiece
                    strAllNumberWithAtAndLetterOnly = strAllNumberWithAtAndLetterOnly & strOnePiece
                ElseIf strOnePiece = "," Or strOnePiece = " " Or strOnePiece = "-" Then
                    strAllNumberWithAtAndLetterOnly = strAllNumberWithAtAndLetterOnly & strOnePiece
                Else
                    strReturnText = strReturnText & strOnePiece
                End If
            Next

            strReturnValue = strAllNumber
            If Len(strAllNumber) = 0 Then
                strReturnText = strGivenString
            ElseIf Len(strAllNumberWithAtAndLetterOnly) > 0 AndAlso Len(strAllNumber) > 0 Then
                strAllNumberWithAtAndLetterOnly = strAllNumberWithAtAndLetterOnly.Replace(" ", "")
                strAllNumberWithAtAndLetterOnly = strAllNumberWithAtAndLetterOnly.Replace(",", "")
                If Len(strAllNumberWithAtAndLetterOnly) = Len(strAllNumber) + 1 And CDbl(strAllNumberWithAtAndLetterOnly) = -CDbl(strAllNumber) Then
                    strReturnValue = "-" & strAllNumber
                End If
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ' error 2138
    ' Date: 03/31/11 .  Comment: Only extract true number with "-+.". Otherwise, ignore the item. e.g. .25ppb -> .25 but 1.25k -> invalid
    Public Function ExtractPureNumerical(ByVal strGivenString As String, ByRef strReturnValue As String, ByRef blnReturnAsPureNumber As Boolean) As Boolean
        ' Collects digits and points like the extractors above. blnReturnAsPureNumber turns False
        ' when any character other than a digit, point, comma, space or dash occurs, but the
        ' digits are still returned: ".25ppb" gives ".25" with the flag False. An empty input
        ' returns False without touching strReturnValue.
        If Len(strGivenString) = 0 Then Return False
        blnReturnAsPureNumber = True
        If IsNumeric(strGivenString) Then
            strReturnValue = strGivenString
            Return True
        End If

        Dim intIndex As Integer
        Dim strOnePiece As String, strAllNumber As String = "", strAllNumberWithAtAndLetterOnly As String = "", strCheckNumber As String = ""
        strOnePiece = ""

        Try

            For intIndex = 1 To Len(strGivenString)
                strOnePiece = Mid(strGivenString, intIndex, 1)
                If IsNumeric(strOnePiece) Or strOnePiece = "." Then
                    strAllNumber = strAllNumber & strOnePiece
                    strAllNumberWithAtAndLetterOnly = strAllNumberWithAtAndLetterOnly & strOnePiece
                ElseIf strOnePiece = "," Or strOnePiece = " " Or strOnePiece = "-" Then
                    strAllNumberWithAtAndLetterOnly = strAllNumberWithAtAndLetterOnly & strOnePiece
                Else
                    blnReturnAsPureNumber = False
                End If
            Next

            strReturnValue = strAllNumber
            strAllNumberWithAtAndLetterOnly = strAllNumberWithAtAndLetterOnly.Replace(" ", "")
            strAllNumberWithAtAndLetterOnly = strAllNumberWithAtAndLetterOnly.Replace(",", "")
            ' Each conversion is guarded by IsNumeric, so a dash between digits, as in "1-2",
            ' leaves "12" unsigned and the call still succeeds.
            If Len(strAllNumberWithAtAndLetterOnly) = Len(strAllNumber) + 1 Then
                If IsNumeric(strAllNumber) Then
                    If IsNumeric(strAllNumberWithAtAndLetterOnly) Then
                        If CDbl(strAllNumberWithAtAndLetterOnly) = -CDbl(strAllNumber) Then
                            strReturnValue = "-" & strAllNumber
                        End If
                    End If
                End If
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ' Date: 10/11/06 .  Comment: the function is confused, if you want to find Column Name with given range only
    Public Sub InitilizeExcelPosition()
        ' Must run before GetExcelPosition or GetExcelPositionByOffset. Slots 0 to 25 hold "A" to
        ' "Z", then each block of 26 adds a leading letter, so 26 is "AA" and 52 is "BA".
        Dim intPosition As Integer, intRealPosition As Integer
        For intPosition = 0 To 25   'A to Z
            aExcelAbsolutePosition(intPosition) = Chr(65 + intPosition)
        Next

        For intPosition = 26 To 51  '$A$A to $A$Z
            intRealPosition = intPosition - 26
            aExcelAbsolutePosition(intPosition) = "A" & Chr(65 + intRealPosition)
        Next

        For intPosition = 52 To 77  '$B$A to $B$Z
            intRealPosition = intPosition - 52
            aExcelAbsolutePosition(intPosition) = "B" & Chr(65 + intRealPosition)
        Next

        For intPosition = 78 To 103  '$C$A to $C$Z
            intRealPosition = intPosition - 78
            aExcelAbsolutePosition(intPosition) = "C" & Chr(65 + intRealPosition)
        Next

        For intPosition = 104 To 129  '$D$A to $D$Z
            intRealPosition = intPosition - 104
            aExcelAbsolutePosition(intPosition) = "D" & Chr(65 + intRealPosition)
        Next

        For intPosition = 130 To 155  '$E$A to $E$Z
            intRealPosition = intPosition - 130
            aExcelAbsolutePosition(intPosition) = "E" & Chr(65 + intRealPosition)
        Next

        For intPosition = 156 To 181  '$F$A to $F$Z
            intRealPosition = intPosition - 156
            aExcelAbsolutePosition(intPosition) = "F" & Chr(65 + intRealPosition)
        Next

        For intPosition = 182 To 207  '$G$A to $G$Z
            intRealPosition = intPosition - 182
            aExcelAbsolutePosition(intPosition) = "G" & Chr(65 + intRealPosition)
        Next

        For intPosition = 208 To 233  '$H$A to $H$Z
            intRealPosition = intPosition - 208
            aExcelAbsolutePosition(intPosition) = "H" & Chr(65 + intRealPosition)
        Next

        ' Only 22 slots remain in this last block, so slot 255 (234 + 21) ends the table at "IV".
        For intPosition = 234 To 255  '$I$A to $I$V
            intRealPosition = intPosition - 234
            aExcelAbsolutePosition(intPosition) = "I" & Chr(65 + intRealPosition)
        Next
    End Sub

    ' error 2140
    ' Date: 10/11/06 .
    ' Arguments passed: ByVal strGivenRange As String
    ' Return values: As Integer
    Public Function GetExcelPosition(ByVal strGivenRange As String) As Integer
        ' Returns the zero-based column number of a column letter, ignoring case: "A" gives 0 and
        ' "ab" gives 27. An unknown letter gives -1. So does a call made before the table is
        ' filled, since the Nothing slot throws and the error is swallowed.
        Dim intReturn As Integer = -1
        Try
            Dim intPosition As Integer
            For intPosition = 0 To 255
                If aExcelAbsolutePosition(intPosition).ToUpper = strGivenRange.ToUpper Then
                    intReturn = intPosition
                    Exit For
                End If
            Next

            Return intReturn

        Catch ex As Exception
            Return -1
        End Try
    End Function

    ' error 2141
    ' Date: 10/11/06 .
    Public Function GetExcelPositionByOffset(ByVal strGivenRange As String, ByVal intGivenValue As Integer) As String
        ' Moves a column letter by intGivenValue columns: "Z" with 2 gives "AB" (25 + 2 = 27). An
        ' unknown letter comes back unchanged. An offset that leads outside 0 to 255 throws and
        ' returns an empty string.
        Dim strReturn As String = strGivenRange
        Try
            Dim intPosition As Integer
            For intPosition = 0 To 255
                If aExcelAbsolutePosition(intPosition).ToUpper = strGivenRange.ToUpper Then
                    strReturn = aExcelAbsolutePosition(intPosition + intGivenValue)
                    Exit For
                End If
            Next

            Return strReturn

        Catch ex As Exception
            Return ""
        End Try
    End Function

    ' error 2142
    ' Date: 07/29/08 .  Comment: Interpret Range in Excel
    Public Function InterpretExcelRange(ByVal strGivenRange As String, _
                                       ByRef strReturnColumn As String, _
                                       ByRef intReturnRow As Integer) As Boolean
        ' Splits a cell reference into letters and a row: "B12" gives "B" and 12, and a plain "12"
        ' gives row 12 with no column. Every non-digit goes to the column, so "$B$12" gives "$B$".
        ' Digits are joined wherever they sit, so "A1B2" gives column "AB" and row 12. A row too
        ' large for Integer makes CInt throw and returns False.
        Dim intIndex As Integer, strOnePiece As String
        Dim strNumber As String

        Try
            If strGivenRange Is Nothing OrElse Len(strGivenRange) = 0 Then Return False

            strReturnColumn = ""
            intReturnRow = 0
            If IsNumeric(strGivenRange) Then
                intReturnRow = CInt(strGivenRange)
                Return True
            End If

            strNumber = ""
            strOnePiece = ""
            For intIndex = 1 To Len(strGivenRange)
                strOnePiece = Mid(strGivenRange, intIndex, 1)
                If IsNumeric(strOnePiece) Then
                    strNumber = strNumber & strOnePiece
                Else
                    strReturnColumn = strReturnColumn & strOnePiece
                End If
            Next

            If Len(strNumber) > 0 Then
                intReturnRow = CInt(strNumber)
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ' error 2170
    Public Function RunQueryGeneral(ByVal strGivenSQL As String, _
                                    ByVal strGivenDbConnection As String, _
                                    Optional ByRef strReturnErrMsg As String = "") As Boolean
        ' Runs a non-query statement on a fresh connection, which Finally always closes. For the
        ' SQLOLEDB and OleMySQL providers, the SQL first goes through TableAndFieldNameHandler:
        ' mode 1 for both, and mode 2 as well for OleMySQL. Other providers get the SQL as
        ' written.
        Dim objConnection As OleDbConnection = New OleDbConnection(strGivenDbConnection)
        Dim objCommand As OleDbCommand = New OleDbCommand()

        Try
            If InStr(strGivenDbConnection, "Provider=SQLOLEDB", CompareMethod.Text) > 0 Then
                g_objDbConnString.TableAndFieldNameHandler(1, strGivenSQL)
            End If
            If InStr(strGivenDbConnection, "Provider=OleMySQL", CompareMethod.Text) > 0 Then
                g_objDbConnString.TableAndFieldNameHandler(1, strGivenSQL)
                g_objDbConnString.TableAndFieldNameHandler(2, strGivenSQL)
            End If

            objConnection.Open()
            objCommand.Connection = objConnection
            objCommand.CommandText = strGivenSQL
            objCommand.ExecuteNonQuery()

            strReturnErrMsg = ""

            Return True
        Catch ex As Exception
            ' The error text is passed back for the caller to log, and the same failure is shown
            ' in a box that includes the failing SQL.
            strReturnErrMsg = " - Unable to perform query: " & vbCrLf & " - " & Err.Description & vbCrLf & "   " & strGivenSQL
            MessageBox.Show("Unable to perform query: " & vbCrLf & Err.Description & vbCrLf & vbCrLf & strGivenSQL, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        Finally
            objConnection.Close()
        End Try
    End Function

    ' error 2170
    Public Function RunQueryAsExecuteScalar(ByVal strGivenSQL As String, _
                                            ByVal strGivenDbConnection As String, _
                                            ByRef intReturnNumber As Integer, _
                                            Optional ByRef strReturnErrMsg As String = "") As Boolean
        ' Same provider handling and connection lifetime as RunQueryGeneral, but returns the first
        ' column of the first row as an Integer. No rows gives Nothing, which CInt turns into 0. A
        ' DBNull or non-numeric value fails the cast and takes the error path.
        Dim objConnection As OleDbConnection = New OleDbConnection(strGivenDbConnection)
        Dim objCommand As OleDbCommand = New OleDbCommand()

        Try
            If InStr(strGivenDbConnection, "Provider=SQLOLEDB", CompareMethod.Text) > 0 Then
                g_objDbConnString.TableAndFieldNameHandler(1, strGivenSQL)
            End If
            If InStr(strGivenDbConnection, "Provider=OleMySQL", CompareMethod.Text) > 0 Then
                g_objDbConnString.TableAndFieldNameHandler(1, strGivenSQL)
                g_objDbConnString.TableAndFieldNameHandler(2, strGivenSQL)
            End If

            objConnection.Open()
            objCommand.Connection = objConnection
            objCommand.CommandText = strGivenSQL
            intReturnNumber = CInt(objCommand.ExecuteScalar)

            strReturnErrMsg = ""

            Return True
        Catch ex As Exception
            strReturnErrMsg = " - Unable to perform query: " & vbCrLf & " - " & Err.Description & vbCrLf & "   " & strGivenSQL
            MessageBox.Show("Unable to perform query: " & vbCrLf & Err.Description & vbCrLf & vbCrLf & strGivenSQL, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        Finally
            objConnection.Close()
        End Try
    End Function

    ' error 2183
    ' Date: 12/18/08 .  Comment: if given name is Unique in The Given Name Array, return TRUE. Otherwise,
    ' handle name auto increase:  If unique name is [Name01], it return [Name02]
    Public Function CreateUniqueTableName(ByRef strGivenTestingName As String, ByRef strReturnAllNames() As String) As Boolean
        ' Makes strGivenTestingName unique against strReturnAllNames, ignoring case, and appends
        ' the result to that array. The last two characters are read as a counter: if "Name01" is
        ' taken, it tries "Name02", re-checking the whole list each time through the GoTo. If a
        ' taken name does not end in two digits, CInt throws and the function returns False
        ' without appending.
        Try
            Dim intIncreasedNumber As Integer, blnFound As Boolean
            Dim intIndex As Integer, strTestingName As String

Top:        blnFound = False
            For intIndex = 0 To UBound(strReturnAllNames, 1)
                strTestingName = strReturnAllNames(intIndex)
                If strGivenTestingName.ToUpper = strTestingName.ToUpper Then
                    blnFound = True
                    intIncreasedNumber = CInt(Mid(strGivenTestingName, Len(strGivenTestingName) - 1))
                    Exit For
                End If
            Next

            If blnFound Then
                intIncreasedNumber = intIncreasedNumber + 1
                ' Counters below 10 keep a leading zero so the name length stays the same. At 100
                ' the two replaced characters are followed by three digits: "Name99" becomes
                ' "Name100".
                If intIncreasedNumber < 10 Then
                    strGivenTestingName = Mid(strGivenTestingName, 1, Len(strGivenTestingName) - 2) & "0" & intIncreasedNumber
                Else
                    strGivenTestingName = Mid(strGivenTestingName, 1, Len(strGivenTestingName) - 2) & intIncreasedNumber
                End If
                GoTo Top
            End If

            ' ReDim Preserve grows the caller's array by one, which is why the array is passed
            ' ByRef.
            ReDim Preserve strReturnAllNames(UBound(strReturnAllNames, 1) + 1)
            strReturnAllNames(UBound(strReturnAllNames, 1)) = strGivenTestingName
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try
    End Function

    ' error 2185
    ' Date: 01/24/08 .
    ' PhraseMe: Phrase(FindAllTableNames, AG): [TableName] (strReturnName, strGivenDBPath, blnSortAESC)
    Public Function FindAllTableNames(ByRef strReturnName() As String, ByVal strGivenDBPath As String, ByVal blnSortAESC As Boolean) As Boolean
        ' Lists user tables from the OLE DB schema, restricted to type "TABLE" so views and system
        ' tables are left out. No sorting is done here: the flag either keeps the schema's own
        ' order or reverses it by filling the array from its end. A database with no tables gives
        ' an empty array and True.
        If Not File.Exists(strGivenDBPath) Then Return False

        g_objDbConnString.ConnectionFilePath = strGivenDBPath
        Dim objConnection As OleDbConnection = New OleDbConnection(g_objDbConnString.ConnectionString)
        Try
            objConnection.Open()
            ' The restriction array is catalog, schema, table name, table type; only the type is
            ' fixed, so every user table is returned.
            Dim dtbAllTableSchema As DataTable = objConnection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})

            Dim rowIndex As Integer, intActualIndex As Integer
            intActualIndex = 0
            Dim intTotal As Integer = dtbAllTableSchema.Rows.Count - 1
            ReDim strReturnName(intTotal)

            Dim strTableName As String
            For rowIndex = 0 To intTotal
                strTableName = dtbAllTableSchema.Rows(rowIndex)!TABLE_NAME.ToString()
                If blnSortAESC Then
                    strReturnName(intActualIndex) = strTableName
                Else
                    strReturnName(intTotal - intActualIndex) = strTableName
                End If
                intActualIndex = intActualIndex + 1
            Next

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        Finally
            objConnection.Close()
        End Try
    End Function

    ' error 2187
    ' Date:7/09/08 .  Comment:  Checking if table exist in the table
    Public Function TableExist(ByVal strGivenTableName As String, ByVal strGivenDBPath As String) As Boolean
        ' Asks the schema for a table of type "TABLE" with exactly this name, so no SQL runs
        ' against the table itself. A missing file gives False with no message; a connection or
        ' schema error is shown and also gives False.
        If Not File.Exists(strGivenDBPath) Then Return False

        Dim blnReturn As Boolean = False
        Dim objConnection As OleDbConnection = New OleDbConnection()
        g_objDbConnString.ConnectionFilePath = strGivenDBPath
        objConnection.ConnectionString = g_objDbConnString.ConnectionString

        Try
            Dim dtbTableSchema As DataTable
            objConnection.Open()
            dtbTableSchema = objConnection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, strGivenTableName, "TABLE"})

            If dtbTableSchema.Rows.Count >= 1 Then
                blnReturn = True
            End If

            dtbTableSchema.Dispose()

            Return blnReturn
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        Finally
            objConnection.Close()
        End Try
    End Function

    ' error 2189
    ' Date: 01/19/09 .  Comment:  using drop table syntax to delete given table
    Public Function DropTableSafely(ByVal strGivenTableName As String, ByVal strGivenDBPath As String) As Boolean
        Try
            ' Returns True when there is nothing to drop, including when the database file does
            ' not exist, since TableExist reports False for it. Otherwise the DROP goes through
            ' RunQueryGeneral, which closes its own connection and shows its own error.
            If Not TableExist(strGivenTableName, strGivenDBPath) Then Return True

            Dim strSQL As String
            strSQL = "DROP TABLE " & strGivenTableName

            g_objDbConnString.ConnectionFilePath = strGivenDBPath

            Return RunQueryGeneral(strSQL, _
                                  g_objDbConnString.ConnectionString)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try
    End Function

    ' error 2190
    ' Date: 01/22/09 .
    Public Function GetAllFieldsNameAndType(ByVal strGivenTableName As String, _
                                            ByVal strGivenDBPath As String, _
                                            ByRef strReturnAllFieldsName() As String, _
                                            ByRef strReturnAllFieldsType() As String) As Boolean

        ' Reads column names and types by loading at most one row, so the cost does not grow with
        ' the table. Types are short .NET names from DataType.Name, such as "String" or "Int32",
        ' without the "System." prefix that the clsValidValueList reader stores. The two arrays
        ' are resized to the column count with matching indexes.
        If Not File.Exists(strGivenDBPath) Then Return False

        g_objDbConnString.ConnectionFilePath = strGivenDBPath
        Dim strConnectionString As String = g_objDbConnString.ConnectionString
        Dim objConnection As OleDbConnection = New OleDbConnection(strConnectionString)

        Try
            objConnection.Open()
            Dim objDbDataAdapter As OleDbDataAdapter = New OleDbDataAdapter
            Dim objDataSet As DataSet = New DataSet

            Dim strSelectCommand As String = "SELECT * FROM " & "[" & strGivenTableName & "]"
            Dim strFieldsName As String, strDataType As String
            Dim intRowIndex As Integer, intColumnIndex As Integer
            Dim intTotalRows As Integer, intTotalColumns As Integer

            objDbDataAdapter.SelectCommand = New OleDbCommand(strSelectCommand, objConnection)
            objDataSet.Clear()
            ' Fill with start 0 and maximum 1 loads at most one row; the columns are set up even
            ' when the table is empty.
            objDbDataAdapter.Fill(objDataSet, 0, 1, "TableHeadersOnly")
            intTotalRows = objDataSet.Tables("TableHeadersOnly").Rows.Count
            intTotalColumns = objDataSet.Tables("TableHeadersOnly").Columns.Count
            If intTotalColumns = 0 Then
                MessageBox.Show("Target table is invalid", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            ReDim strReturnAllFieldsName(0 To intTotalColumns - 1)
            ReDim strReturnAllFieldsType(0 To intTotalColumns - 1)
            For intColumnIndex = 0 To intTotalColumns - 1
                strFieldsName = objDataSet.Tables("TableHeadersOnly").Columns(intColumnIndex).ColumnName
                strDataType = objDataSet.Tables("TableHeadersOnly").Columns(intColumnIndex).DataType.Name

                strReturnAllFieldsName(intColumnIndex) = strFieldsName
                strReturnAllFieldsType(intColumnIndex) = strDataType
            Next

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        Finally
            objConnection.Close()
        End Try
    End Function


    ' error 2191
    ' Date: 1/10/09 .  Comment: new clsValiList as the carrier to store each field rather than several paralled arrays.
    '                Also, no more sorting the order in this function any more because you need to go by VVL order.
    ' For parameter passing in read-only mode. addition ByVal in front of object. e.g. ByVal objGivenDataset As clsEpiphinyDataset
    ' change functionality: no custom field there.  If the DB table is created by Epiphiny 4.0, it has fields as managed fields there.
    Public Function GetFieldsNameFromDatabaseAndMakeVVLArray(ByVal objGivenDataset As clsEpiphinyDataset, _
                                                             ByVal strGivenTableName As String, _
                                                             ByRef aReturnArrayList As ArrayList, _
                                                             Optional ByVal blnUsingAutoID As Boolean = True) As Boolean
        ' Reads a table's column list through the dataset's own connection string and turns each
        ' column, in table order, into a clsValidValueList. FieldName and FieldValidValue are both
        ' set to the column name, and FieldDataFormat to the full .NET type name such as
        ' "System.String", the form IsNumericField and IsDateTimeField expect. aReturnArrayList is
        ' cleared first, so it must not be Nothing.
        Dim objConnection As OleDbConnection
        Dim objDbDataAdapter As OleDbDataAdapter
        Dim objDataSet As DataSet, strSQL As String

        Dim intIndex As Integer, intTotalColumns As Integer
        Dim strNewField As String
        Dim objValidValueList As clsValidValueList

        Try

            objConnection = New OleDbConnection(objGivenDataset.ConnectionString)

            objDbDataAdapter = New OleDbDataAdapter
            objDataSet = New DataSet

            If blnUsingAutoID Then
                ' With the auto-ID option, the query filters on the ID column named in
                ' astrReservedFieldTranslated_tData, keeping values below zero, so rows stay out
                ' of the fill; only the column set is needed. The table must then have that
                ' column, or the query fails.
                strSQL = "SELECT * FROM [" & strGivenTableName & "]" & " WHERE [" & astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.ID) & "] < 0 "

                ' use first column, because it's defaultly used as auto increase number
            Else
                strSQL = "SELECT * FROM [" & strGivenTableName & "]"
            End If
            ' The SQL goes through the connection builder's handler with the dataset's connection
            ' type index before it runs.
            g_objDbConnString.TableAndFieldNameHandler(objGivenDataset.ConnectionTypeIndex, strSQL)

            objDbDataAdapter.SelectCommand = New OleDbCommand(strSQL, objConnection)
            ' The adapter opens and closes the connection itself around Fill, and at most one row
            ' is loaded.
            objDbDataAdapter.Fill(objDataSet, 0, 1, "AllFields")
            intTotalColumns = objDataSet.Tables("AllFields").Columns.Count

            aReturnArrayList.Clear()
            For intIndex = 0 To intTotalColumns - 1
                strNewField = objDataSet.Tables("AllFields").Columns(intIndex).ToString
                objValidValueList = New clsValidValueList
                objValidValueList.FieldTableName = strGivenTableName
                objValidValueList.FieldName = strNewField
                objValidValueList.FieldValidValue = strNewField
                objValidValueList.FieldFlag = False
                objValidValueList.FieldDataFormat = objDataSet.Tables("AllFields").Columns(intIndex).DataType.ToString
                aReturnArrayList.Add(objValidValueList)
            Next

            objConnection.Close()

            Return True
        Catch ex As Exception
            MessageBox.Show("Unable to open the database file." & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    ' error 2257
    ' Date: 09/06/09 .  Comment: new clsTableField as the carrier to store each field rather than several paralled arrays.
    ' Used in LIMSDev6, LIMSReport1.0 and more future applications
    ' read from actual schema table by oleDBConnection
    ' please make sure the table is not a system table or linked table by checking if the [ID] field exists
    Public Function GetFieldsNameFromDatabaseAndMakeTableFieldArrayByReadingSchemaTable(ByVal strGivenDbConnection As String, _
                                                                                        ByVal strGivenTableName As String, _
                                                                                        ByRef aReturnArrayList As ArrayList, _
                                                                                        ByVal blnGIvenSkipReservedSystemFields As Boolean) As Boolean

        ' Reads column details from the OLE DB column schema instead of querying the table. Each
        ' column becomes a clsTableField with its type from ConvertDataType and its ordinal
        ' position. With the skip flag, ID, systemFlag and QAFlag are left out. An unknown table
        ' returns False because the schema has no rows for it.
        If strGivenDbConnection Is Nothing OrElse strGivenTableName Is Nothing Then Return False
        If Len(strGivenDbConnection) = 0 OrElse Len(strGivenTableName) = 0 Then Return False


        Dim objConnection As OleDbConnection = New OleDbConnection(strGivenDbConnection)

        Try
            Dim atemporatoryArrayList As ArrayList
            Dim dtbAllMAC As DataTable
            Dim intRowIndex As Integer, intIndex As Integer
            Dim intTotalRows As Integer
            Dim objTableField As clsTableField, aRow As DataRow
            objConnection.Open()
            dtbAllMAC = objConnection.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, strGivenTableName, Nothing})
            ' Returning inside the Try still runs Finally, so the connection is closed.
            If dtbAllMAC Is Nothing OrElse dtbAllMAC.Rows.Count = 0 Then Return False

            atemporatoryArrayList = New ArrayList
            aReturnArrayList.Clear()
            intTotalRows = dtbAllMAC.Rows.Count - 1
            For intRowIndex = 0 To intTotalRows
                aRow = dtbAllMAC.Rows(intRowIndex)
                objTableField = New clsTableField
                objTableField.TableName = strGivenTableName
                objTableField.FieldName = aRow("COLUMN_NAME").ToString
                objTableField.DisplayName = aRow("COLUMN_NAME").ToString

                objTableField.FieldDataType = ConvertDataType(CInt(aRow("DATA_TYPE").ToString))
                ' Only type code 130 gets a length in FieldDataFormat. Other text codes leave it
                ' empty, which CreateTableFieldPhase turns into a MEMO column when the table is
                ' rebuilt.
                If CInt(aRow("DATA_TYPE").ToString) = 130 Then objTableField.FieldDataFormat = aRow("CHARACTER_MAXIMUM_LENGTH").ToString

                objTableField.FieldSelected = False
                objTableField.FieldPosition = CInt(aRow("ORDINAL_POSITION").ToString)
                objTableField.OptionalSepertor = ""

                If blnGIvenSkipReservedSystemFields Then
                    ' Continue For skips the Add, so the reserved columns never reach the
                    ' temporary list.
                    If objTableField.FieldName.ToUpper() = "ID" Then Continue For
                    If objTableField.FieldName.ToUpper() = "systemFlag".ToUpper() Then Continue For
                    If objTableField.FieldName.ToUpper() = "QaFlag".ToUpper Then Continue For
                    atemporatoryArrayList.Add(objTableField)
                Else
                    atemporatoryArrayList.Add(objTableField)
                End If
            Next

            ' The schema rows are not relied on to come in column order, so fields are placed by
            ' ORDINAL_POSITION, which is 1-based. Rows arriving as C(3), A(1), B(2) come out as A,
            ' B, C. Positions of skipped fields simply find nothing.
            For intIndex = 0 To intTotalRows
                For intRowIndex = 0 To atemporatoryArrayList.Count - 1
                    If intIndex = atemporatoryArrayList(intRowIndex).FieldPosition - 1 Then
                        aReturnArrayList.Add(atemporatoryArrayList(intRowIndex))
                        Exit For
                    End If
                Next
            Next

            objConnection.Close()

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            objConnection.Close()
        End Try
    End Function

    ' error 2258
    ' Date: 09/06/09 .
    Public Function ConvertDataType(ByVal intGivenSchemaTableDataTypeIndex As Integer) As String
        ' Maps an OLE DB schema DATA_TYPE code to the lowercase .NET type name used elsewhere in
        ' this module, for example 3 to "system.integer". Any code not listed gives "N/A", which
        ' CreateTableFieldPhase rejects and IsNumericField treats as not numeric.
        Dim strReturn As String = "N/A"

        Try

            Select Case intGivenSchemaTableDataTypeIndex
                Case 130, 8, 129, 201, 203, 200, 202    '130 = adWChar, 129 = adChar, 8 = adBSTR - (.Net: System.String), 200 = adVarChar, 
                    '                                  '201 = adLongVarChar -- (A long string value), 202 = adVarWChar -- (A null-terminated Unicode character string), 203 = adLongVarWChar
                    strReturn = "system.string"
                Case 7, 133, 134, 135, 64    '7 = adDate 'Date, 133 = adDBDate 'Date(yyyymmdd), 134 = adDBTime 'Time(hhmmss), 135 = adDBTimeStamp 'Date and time, 64 = adFileTime 'A 64-bit value representing the number of 100-nanosecond intervals since January 1,1601 
                    strReturn = "system.datetime"
                Case 5   'adDouble 'Double
                    strReturn = "system.double"
                Case 4   'adSingle 'Single
                    strReturn = "system.single"
                Case 2, 3   'adSmallInt or 'adInteger 'Integer
                    strReturn = "system.integer"
                Case 6, 131  'adCurrency 'Currency, 131 = adNumeric 'DBNumeric -- "Decimal" in .NET.
                    strReturn = "system.decimal"
                Case 17  'adUnsignedTinyInt
                    strReturn = "system.byte"
                Case 11
                    strReturn = "system.boolean"
                Case 72  'adGuid 'Guid
                    strReturn = "system.guid"
            End Select

            Return strReturn
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return strReturn
        End Try

    End Function

    ' error 2287
    ' Date: 04/23/10 .  Comment: comparing two sets no matter what order or how many times for each item (if one set is a super set, return TRUE)
    Public Function CompareTwoSets(ByVal strGivenSet1() As String, ByVal strGivenSet2() As String) As Boolean
        ' True when every item of the first set occurs somewhere in the second, ignoring case,
        ' order and repeats; extra items in the second set do not matter. After the loop,
        ' intIndex1 equals the first set's length, which is compared with the match count.
        ' {"a","A","b"} against {"B","a"} gives 3 matches for 3 items, so True; an empty first set
        ' gives 0 and 0, also True. A Nothing item throws to the caller, as there is no Try.
        If strGivenSet1 Is Nothing Or strGivenSet2 Is Nothing Then Return False

        Dim intIndex1 As Integer, intIndex2 As Integer, intTargetNumber As Integer = 0

        For intIndex1 = 0 To UBound(strGivenSet1)
            For intIndex2 = 0 To UBound(strGivenSet2)
                If strGivenSet1(intIndex1).ToUpper = strGivenSet2(intIndex2).ToUpper Then
                    intTargetNumber = intTargetNumber + 1
                    Exit For
                End If
            Next
        Next

        If intIndex1 = intTargetNumber Then Return True

        Return False
    End Function

    ' error 2318
    Private Function SafeDivide(ByVal dbl1 As Double, ByVal dbl2 As Double) As Double
        ' Returns 0 instead of dividing when either side is zero, so a zero divisor gives 0 rather
        ' than infinity or NaN.
        If dbl1 = 0 Or dbl2 = 0 Then
            Return 0
        End If
        Return (dbl1 / dbl2)
    End Function

    ' error 2319
    Private Function Average(ByVal dblData() As Double, ByRef dblReturnSum As Double) As Double
        ' Returns the mean rounded to two decimals and passes the raw sum back; an empty array
        ' gives 0 through SafeDivide.
        Dim dblSum As Double = 0
        Dim intIndex As Integer

        For intIndex = 0 To dblData.Length - 1
            dblSum += dblData(intIndex)
        Next

        dblReturnSum = dblSum

        ' Math.Round with a digit count rounds midpoints to even by default, so a mean of 2.125
        ' becomes 2.12.
        Return Math.Round(SafeDivide(dblSum, dblData.Length), 2)
    End Function

    ' error 2320
    ' Comment: assum the all given data is correct and not contains either alphabet character or invalid symbol
    Public Function CalculateStandardDeviation(ByVal dblData() As Double, _
                                        ByRef dblReturnMean As Double, _
                                        ByRef dblReturnMax As Double, _
                                        ByRef dblReturnMin As Double, _
                                        ByRef dblReturnNextMax As Double, _
                                        ByRef dblReturnNextMin As Double, _
                                        ByRef dblReturnSum As Double) As Double

        ' Returns the population standard deviation, dividing by n rather than n - 1. It also
        ' passes back the mean, the sum, the largest and smallest values and the runner-up on each
        ' side. Deviations are measured from the mean already rounded to two decimals. For {1, 4,
        ' 2}: sum 7, mean 2.33, squared deviations 1.7689 + 2.7889 + 0.1089 = 4.6667, divided by 3
        ' and rooted gives about 1.247. Max is 4, next max 2, min 1, next min 2.
        Dim intIndex As Integer

        dblReturnMean = 0
        Dim dblMeanSum As Double = 0

        ' With no data only the mean is reset; the other outputs keep their earlier values and 0
        ' is returned.
        If dblData.Length = 0 Then Return 0

        dblReturnMean = Average(dblData, dblReturnSum)

        For intIndex = 0 To dblData.Length - 1
            dblMeanSum += (Math.Pow((dblData(intIndex) - dblReturnMean), 2))

            If intIndex = 0 Then   'first time no check
                dblReturnMax = dblData(intIndex)
                dblReturnMin = dblData(intIndex)
                dblReturnNextMax = dblReturnMax
                dblReturnNextMin = dblReturnMin

            Else    'start checking
                'Checking Max and Next Max
                If dblData(intIndex) > dblReturnMax Then    'if find out maximum, then swap and pass old max to next max
                    dblReturnNextMax = dblReturnMax
                    dblReturnMax = dblData(intIndex)
                End If

                'prevent same data in Next Max and Max
                If dblReturnNextMax = dblReturnMax Then
                    ' After the first value the runner-up still equals the extreme, so it is
                    ' replaced by the current value to let it move away; the min side below
                    ' mirrors this. In {1, 4, 2}, the value 4 first sets next min to 4, and then 2
                    ' lowers it to 2.
                    dblReturnNextMax = dblData(intIndex)
                End If

                'if dblData(intIndex) within higher end, pass it down to next max
                If dblData(intIndex) >= dblReturnNextMax AndAlso dblData(intIndex) < dblReturnMax Then
                    dblReturnNextMax = dblData(intIndex)
                End If

                'Checking Min and Next Min
                If dblData(intIndex) < dblReturnMin Then    'if find out minimum, then swap and pass old min to next min
                    dblReturnNextMin = dblReturnMin
                    dblReturnMin = dblData(intIndex)
                End If

                'prevent same data in Next Min and Min
                If dblReturnNextMin = dblReturnMin Then
                    dblReturnNextMin = dblData(intIndex)
                End If

                'if dblData(intIndex) within lower end, pass it up to next min
                If dblData(intIndex) <= dblReturnNextMin AndAlso dblData(intIndex) > dblReturnMin Then
                    dblReturnNextMin = dblData(intIndex)
                End If

            End If
        Next

        ' Identical values give zero spread: {5, 5} has mean 5, squared deviations 0, and a result
        ' of 0.
        Return Math.Sqrt(SafeDivide(dblMeanSum, dblData.Length))

    End Function

End Module
