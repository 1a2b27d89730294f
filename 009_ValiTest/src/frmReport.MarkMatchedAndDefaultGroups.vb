' Marks which records loaded from the database also appear in the library-side lists, for
' parameters, qualifiers, units and field valid values, by setting flags on both sides. It also
' builds the default "all location" or "all parameter" group XML path and uses it to load or save
' those groups. Each marking routine clears old flags, calls GetProgressBarReady, scans with
' nested loops using a case-insensitive compare, and calls TurnOffProgressbar in its Finally
' block. The form fields blnLoadFinished and chkCompare_P choose between branches.
' GetDefaultAllGroupPath feeds FindAllLocationsFromLib, FindAllParametersFromLib and
' SaveLocationGroupSingle, and Option Compare Text makes the file's "=" string comparisons
' case-insensitive.
Option Compare Text
Imports System
Imports Microsoft.Office.Interop
Imports System.IO


Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "


#End Region
#Region "Global declarations"


#End Region

#Region "mark matched data"

    ''' <summary>
    ''' For each DB parameter, finds the first matching library parameter, sets QAFlag on both, and
    ''' copies the library CasNum into the DB entry's QAString. A library entry can be flagged by
    ''' several DB entries, because library flags are not checked during the scan.
    ''' </summary>
    Private Sub MarkMatchedParameter()
        Try
            Dim iDB As Integer
            Dim iLib As Integer

            Dim iDBCount As Integer
            Dim iLibCount As Integer

            Dim objParamDB As EltaTix.clsParameter
            Dim objParamLib As EltaTix.clsParameter

            Dim strParamNameDB As String
            Dim strParamNameLib As String


            ' With either list empty, the flags from an earlier run are cleared. The Finally block
            ' still turns the progress bar off.
            If aParameterListFromDB.Count = 0 Or aParameterListFromLib.Count = 0 Then
                For iDB = 0 To aParameterListFromDB.Count - 1
                    aParameterListFromDB(iDB).QAFlag = False
                Next
                For iLib = 0 To aParameterListFromLib.Count - 1
                    aParameterListFromLib(iLib).QAFlag = False
                Next
                Exit Sub
            End If

            ' Holds last indices, not counts: a list of 3 items gives 2, so the loops run from 0
            ' to 2.
            iDBCount = aParameterListFromDB.Count - 1
            iLibCount = aParameterListFromLib.Count - 1

            ' Scratch objects reused on every pass: CopyParameterPropertiesFrom refills them, and
            ' the comparisons read from these copies while the flags are written straight onto the
            ' list items.
            objParamLib = New EltaTix.clsParameter("", False)
            objParamDB = New EltaTix.clsParameter("", False)

            ' Must come before the loops that set ProgressBar1.Value; the Finally block's
            ' TurnOffProgressbar pairs with it on every exit path.
            GetProgressBarReady(iDBCount, 4, 1)
            ' Library flags are reset up front because the inner loop only ever sets them to True;
            ' without this, marks from an earlier run would survive for entries that no longer
            ' match.
            For iLib = 0 To iLibCount
                aParameterListFromLib(iLib).QAFlag = False
            Next iLib
            'if user exactly want to compare the parameter name only, they are going to say which case is in the DB
            If blnLoadFinished Then

                ' Same logic as the Else branch; this branch also moves the progress bar once per
                ' DB entry.
                For iDB = 0 To iDBCount
                    objParamDB.CopyParameterPropertiesFrom(aParameterListFromDB(iDB))
                    strParamNameDB = objParamDB.ParameterName
                    ' Clearing the flag and QAString before the search means an unmatched DB entry
                    ' ends with False and an empty string.
                    aParameterListFromDB(iDB).QAFlag = False
                    aParameterListFromDB(iDB).QAString = ""
                    ' The value is set from the index and then advanced by PerformStep, so with
                    ' iDB = 0 it is set to 2 before the step.
                    ProgressBar1.Value = iDB + 2
                    ProgressBar1.PerformStep()
                    For iLib = 0 To iLibCount
                        objParamLib.CopyParameterPropertiesFrom(aParameterListFromLib(iLib))
                        strParamNameLib = objParamLib.ParameterName
                        ' Unchecked compares names ignoring case; checked delegates to
                        ' ParameterPossibleEqualsTo with True, whose rules live in clsParameter.
                        If chkCompare_P.Checked = False Then

                            'if user exactly want to compare the parameter name only, they are going to say which case is in the DB
                            If strParamNameDB.ToUpper = strParamNameLib.ToUpper Then
                                ' Exit For stops at the first hit, so a DB entry records the
                                ' CasNum of the earliest matching library entry only.
                                aParameterListFromDB(iDB).QAFlag = True
                                aParameterListFromLib(iLib).QAFlag = True
                                aParameterListFromDB(iDB).QAString = objParamLib.CasNum
                                Exit For
                            End If
                        Else
                            'if user wants to match to their parameter possible match name, they are going to say which case is in the library
                            If objParamDB.ParameterPossibleEqualsTo(objParamLib, True) Then
                                aParameterListFromDB(iDB).QAFlag = True
                                aParameterListFromLib(iLib).QAFlag = True
                                aParameterListFromDB(iDB).QAString = objParamLib.CasNum
                                Exit For
                            End If
                        End If

                    Next iLib
                Next iDB
            Else
                ' Runs when blnLoadFinished is False; it matches exactly as above but leaves the
                ' progress bar alone.
                For iDB = 0 To iDBCount
                    objParamDB.CopyParameterPropertiesFrom(aParameterListFromDB(iDB))
                    strParamNameDB = objParamDB.ParameterName
                    aParameterListFromDB(iDB).QAFlag = False
                    aParameterListFromDB(iDB).QAString = ""
                    For iLib = 0 To iLibCount
                        objParamLib.CopyParameterPropertiesFrom(aParameterListFromLib(iLib))
                        strParamNameLib = objParamLib.ParameterName
                        If chkCompare_P.Checked = False Then

                            'if user exactly want to compare the parameter name only, they are going to say which case is in the DB
                            If strParamNameDB.ToUpper = strParamNameLib.ToUpper Then
                                aParameterListFromDB(iDB).QAFlag = True
                                aParameterListFromLib(iLib).QAFlag = True
                                aParameterListFromDB(iDB).QAString = objParamLib.CasNum
                                Exit For
                            End If
                        Else
                            'if user wants to match to their parameter possible match name, they are going to say which case is in the library
                            If objParamDB.ParameterPossibleEqualsTo(objParamLib, True) Then
                                aParameterListFromDB(iDB).QAFlag = True
                                aParameterListFromLib(iLib).QAFlag = True
                                aParameterListFromDB(iDB).QAString = objParamLib.CasNum

                                Exit For
                            End If
                        End If

                    Next iLib
                Next iDB

            End If

            Return


        Catch objException As System.Exception
            ' Err is filled in by VB when the exception is caught; after the message the method
            ' returns, and Finally still turns the progress bar off.
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        Finally
            'Do something to clean up before exiting the function if necessary
            TurnOffProgressbar()

        End Try


    End Sub

    ''' <summary>
    ''' Matches DB qualifiers against the items of the lstQualifierFromLib list box by
    ''' FieldValidValue, ignoring case. Items are reached through late binding. Only DB-side flags
    ''' are cleared here; library items keep their existing FieldFlag and are only ever set to True.
    ''' </summary>
    Private Sub MarkMatchedQualifiers()
        Try
            Dim iDB As Integer
            Dim iLib As Integer

            Dim iDBCount As Integer
            Dim iLibCount As Integer

            Dim strCodeName As String
            Dim strCodeNamelib As String

            ' With either side empty, only the DB flags are reset before leaving; Finally still
            ' runs TurnOffProgressbar.
            If aQualifierListFromDB.Count = 0 Or lstQualifierFromLib.Items.Count = 0 Then
                For iDB = 0 To aQualifierListFromDB.Count - 1
                    aQualifierListFromDB(iDB).FieldFlag = False
                Next
                Exit Sub
            End If

            iDBCount = aQualifierListFromDB.Count - 1
            iLibCount = lstQualifierFromLib.Items.Count - 1

            GetProgressBarReady(iDBCount, 4, 1)
            If blnLoadFinished Then

                For iDB = 0 To iDBCount
                    ' CStr turns the stored value into text for the comparison; each DB flag
                    ' starts False, so only a found match leaves it True.
                    strCodeName = CStr(aQualifierListFromDB(iDB).FieldValidValue)
                    aQualifierListFromDB(iDB).FieldFlag = False
                    ProgressBar1.Value = iDB + 2
                    ProgressBar1.PerformStep()
                    For iLib = 0 To iLibCount
                        ' Items(iLib) returns Object, so FieldValidValue and FieldFlag are
                        ' resolved at run time; an item without them raises an exception that the
                        ' Catch reports.
                        strCodeNamelib = CStr(lstQualifierFromLib.Items(iLib).FieldValidValue)

                        'if user exactly want to compare the parameter name only, they are going to say which case is in the DB
                        If strCodeName.ToUpper = strCodeNamelib.ToUpper Then
                            aQualifierListFromDB(iDB).FieldFlag = True
                            lstQualifierFromLib.Items(iLib).FieldFlag = True
                            Exit For
                        End If
                    Next iLib
                Next iDB
            Else
                ' Identical matching without the progress bar, used while blnLoadFinished is
                ' False.
                For iDB = 0 To iDBCount
                    strCodeName = CStr(aQualifierListFromDB(iDB).FieldValidValue)
                    aQualifierListFromDB(iDB).FieldFlag = False
                    For iLib = 0 To iLibCount
                        strCodeNamelib = CStr(lstQualifierFromLib.Items(iLib).FieldValidValue)

                        'if user exactly want to compare the parameter name only, they are going to say which case is in the DB
                        If strCodeName.ToUpper = strCodeNamelib.ToUpper Then
                            aQualifierListFromDB(iDB).FieldFlag = True
                            lstQualifierFromLib.Items(iLib).FieldFlag = True
                            Exit For
                        End If
                    Next iLib
                Next iDB
            End If
            Return


        Catch objException As System.Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        Finally
            'Do something to clean up before exiting the function if necessary
            TurnOffProgressbar()

        End Try


    End Sub

    ''' <summary>
    ''' Same pattern as the qualifier routine, applied to aUnitListFromDB and the lstUnitsFromLib
    ''' list box, with first-match-wins and library flags only set to True.
    ''' </summary>
    Private Sub MarkMatchedUnits()
        Try
            Dim iDB As Integer
            Dim iLib As Integer

            Dim iDBCount As Integer
            Dim iLibCount As Integer

            Dim strCodeName As String
            Dim strCodeNamelib As String

            ' Empty input on either side clears only the DB unit flags, then Finally turns the
            ' progress bar off.
            If aUnitListFromDB.Count = 0 Or lstUnitsFromLib.Items.Count = 0 Then
                For iDB = 0 To aUnitListFromDB.Count - 1
                    aUnitListFromDB(iDB).FieldFlag = False
                Next
                Exit Sub
            End If
            iDBCount = aUnitListFromDB.Count - 1
            iLibCount = lstUnitsFromLib.Items.Count - 1

            GetProgressBarReady(iDBCount, 4, 1)

            If blnLoadFinished Then

                For iDB = 0 To iDBCount
                    strCodeName = CStr(aUnitListFromDB(iDB).FieldValidValue)
                    aUnitListFromDB(iDB).FieldFlag = False
                    ' Progress only moves in the blnLoadFinished branch; the Else branch below
                    ' does the same matching silently.
                    ProgressBar1.Value = iDB + 2
                    ProgressBar1.PerformStep()
                    For iLib = 0 To iLibCount
                        strCodeNamelib = CStr(lstUnitsFromLib.Items(iLib).FieldValidValue)
                        'if user exactly want to compare the parameter name only, they are going to say which case is in the DB
                        If strCodeName.ToUpper = strCodeNamelib.ToUpper Then
                            aUnitListFromDB(iDB).FieldFlag = True
                            lstUnitsFromLib.Items(iLib).FieldFlag = True
                            Exit For
                        End If
                    Next iLib
                Next iDB
            Else
                For iDB = 0 To iDBCount
                    strCodeName = CStr(aUnitListFromDB(iDB).FieldValidValue)
                    aUnitListFromDB(iDB).FieldFlag = False
                    For iLib = 0 To iLibCount
                        strCodeNamelib = CStr(lstUnitsFromLib.Items(iLib).FieldValidValue)
                        'if user exactly want to compare the parameter name only, they are going to say which case is in the DB
                        If strCodeName.ToUpper = strCodeNamelib.ToUpper Then
                            aUnitListFromDB(iDB).FieldFlag = True
                            lstUnitsFromLib.Items(iLib).FieldFlag = True
                            Exit For
                        End If
                    Next iLib
                Next iDB

            End If

            Return


        Catch objException As System.Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        Finally
            'Do something to clean up before exiting the function if necessary
            TurnOffProgressbar()

        End Try


    End Sub

    ''' <summary>
    ''' Unlike the other routines, a library entry that is already flagged is skipped, so each
    ''' library value pairs with at most one DB value. Example: DB ["A","A"] and library ["a","a"]
    ''' gives DB0 with lib0 and DB1 with lib1; with library ["a"] only DB0 is flagged.
    ''' </summary>
    Private Sub MarkMatchedFieldValue()
        Dim iDB As Integer
        Dim iLib As Integer

        Dim iDBCount As Integer
        Dim iLibCount As Integer
        Dim objVVLDB, objVVLLooper As EltaTix.clsValidValueList

        Dim strCodeName As String
        Dim strCodeNamelib As String


        ' This check sits outside the Try, so with an empty list the progress bar is not touched
        ' and no message is logged; the flags from an earlier run are cleared.
        If aFieldValueVVLFromDB.Count = 0 Or aFieldValueVVLFromLib.Count = 0 Then
            For iDB = 0 To aFieldValueVVLFromDB.Count - 1
                aFieldValueVVLFromDB(iDB).FieldFlag = False
            Next
            For iLib = 0 To aFieldValueVVLFromLib.Count - 1
                aFieldValueVVLFromLib(iLib).FieldFlag = False
            Next
            Exit Sub
        End If

        ' Set before the Try so the Finally message can report iLibCount + 1 as the library size.
        iDBCount = aFieldValueVVLFromDB.Count - 1
        iLibCount = aFieldValueVVLFromLib.Count - 1

        Try


            ' Scratch copies refreshed through CopyFrom on each pass; the match itself compares
            ' the strings taken from the lists.
            objVVLLooper = New EltaTix.clsValidValueList
            objVVLDB = New EltaTix.clsValidValueList
            objVVLLooper.FieldFlag = False
            objVVLDB.FieldFlag = False
            GetProgressBarReady(iDBCount, 4, 1)

            ' This reset is required by the skip test below: a stale True from an earlier run
            ' would keep a library value out of matching altogether.
            For iLib = 0 To iLibCount
                aFieldValueVVLFromLib(iLib).FieldFlag = False
            Next iLib
            With Me
                For iDB = 0 To iDBCount
                    strCodeName = CStr(aFieldValueVVLFromDB(iDB).FieldValidValue)
                    aFieldValueVVLFromDB(iDB).FieldFlag = False
                    objVVLDB.CopyFrom(aFieldValueVVLFromDB(iDB))
                    ProgressBar1.Value = iDB + 2
                    ProgressBar1.PerformStep()
                    For iLib = 0 To iLibCount
                        ' An already-paired library entry is passed over, which gives the
                        ' one-to-one pairing.
                        If aFieldValueVVLFromLib.Item(iLib).FieldFlag = False Then
                            strCodeNamelib = CStr(aFieldValueVVLFromLib.Item(iLib).FieldValidValue)
                            objVVLLooper.CopyFrom(aFieldValueVVLFromLib.Item(iLib))
                            'if user exactly want to compare the parameter name only, they are going to say which case is in the DB
                            If strCodeName.ToUpper = strCodeNamelib.ToUpper Then
                                aFieldValueVVLFromDB(iDB).FieldFlag = True
                                aFieldValueVVLFromLib(iLib).FieldFlag = True
                                Exit For
                            End If
                        End If
                    Next iLib
                Next iDB

            End With


            Return


        Catch objException As System.Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        Finally
            'Do something to clean up before exiting the function if necessary
            TurnOffProgressbar()
            ' Runs after success and after an error alike, but only when a library field is
            ' selected; the count is the full library list length.
            If Me.cboFieldNameFromLib.SelectedIndex <> -1 Then
                InsertMessage("Showing Valid Value List (" & CStr(iLibCount + 1) & ") of field [" & cboFieldNameFromLib.SelectedItem.ToString & "] from VVL template.", False)
            End If

        End Try


    End Sub

#End Region

#Region "Now try to maintain the default location and parameter group"
    ''' <summary>
    ''' Builds the default group file name and path for a dataset and returns True only when both
    ''' were set. Example, type 0, parameters, "C:\data\Site.mdb": name "_AllParameter_Site" and
    ''' path "C:\data\Site_AllParameter.xml". Type 1 with "Site@srv" gives
    ''' EpiDatasetFolder\Site@srv\Site_AllParameter.xml.
    ''' </summary>
    Public Function GetDefaultAllGroupPath(ByVal strGivenDBPath As String, ByVal intGivenDbTypeIndex As Integer, ByVal blnGivenGroupAsParameter As Boolean, _
                                    ByRef strReturnPath As String, ByRef strReturnName As String) As Boolean
        Try
            Dim strDefNameSuffix As String
            Dim strDBFilename As String
            Dim strReturnFilename As String
            Dim strDBPath As String

            ' The ByRef outputs are cleared first, so callers see empty strings when the function
            ' leaves early with False.
            strReturnPath = ""
            strReturnName = ""

            If blnGivenGroupAsParameter Then
                strDefNameSuffix = "_AllParameter"
            Else
                strDefNameSuffix = "_AllLocation"
            End If

            strReturnFilename = ""

            ' Index 0 treats the given string as a file path that must exist; indexes of 1 or more
            ' are not checked on disk; a negative index returns False with no message.
            If intGivenDbTypeIndex = 0 Then
                If Not IO.File.Exists(strGivenDBPath) Then
                    MessageBox.Show("Access database path is invalid: " & vbCrLf & strGivenDBPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    GetDefaultAllGroupPath = False
                    Exit Function
                End If
                ' A name that already starts with "_" gets no extra separator: "_Site" gives
                ' "_AllParameter_Site" rather than "_AllParameter__Site".
                If Mid(IO.Path.GetFileNameWithoutExtension(strGivenDBPath), 1, 1) = "_" Then
                    strReturnName = strDefNameSuffix & IO.Path.GetFileNameWithoutExtension(strGivenDBPath)
                Else
                    strReturnName = strDefNameSuffix & "_" & IO.Path.GetFileNameWithoutExtension(strGivenDBPath)
                End If

                ' The file name puts the suffix after the base name, the reverse order of
                ' strReturnName.
                strReturnFilename = IO.Path.GetFileNameWithoutExtension(strGivenDBPath) & strDefNameSuffix

                strReturnPath = IO.Path.GetDirectoryName(strGivenDBPath) & "\" & strReturnFilename & ".xml"
                GetDefaultAllGroupPath = True
            ElseIf intGivenDbTypeIndex >= 1 Then
                ' Takes the text before the first "@"; with no "@", InStr returns 0, Mid gets a
                ' length of -1 and throws, so the Catch reports it and returns False.
                strDBFilename = Mid(strGivenDBPath, 1, InStr(strGivenDBPath, "@") - 1)

                If Mid(strDBFilename, 1, 1) = "_" Then
                    strReturnName = strDefNameSuffix & strDBFilename
                Else
                    strReturnName = strDefNameSuffix & "_" & strDBFilename
                End If

                ' The whole given string, "@" part included, becomes a subfolder under
                ' EpiDatasetFolder, and the XML sits inside it.
                strDBPath = SelectedDataset.EpiDatasetFolder & "\" & strGivenDBPath

                strReturnPath = strDBPath & "\" & strDBFilename & strDefNameSuffix & ".xml"
                GetDefaultAllGroupPath = True
            Else
                GetDefaultAllGroupPath = False
                Exit Function
            End If


            Exit Function


        Catch objException As System.Exception
            MessageBox.Show("Error in [FUNCTION_GetDefaultAllGroupPath]" & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            GetDefaultAllGroupPath = False
        End Try
    End Function


    ''' <summary>
    ''' Loads the default all-location group into aLocationListFromDB without scanning the database.
    ''' Index 0 uses CurrentWorkingOnDatabasePath, and 1 or more uses EpiDatasetPath with the index
    ''' fixed to 1. A negative index runs neither block, so strPath stays empty when passed on.
    ''' </summary>
    Private Sub FindAllLocation_SkipScanDB()

        Try
            Dim strPath As String
            Dim strName As String
            strPath = ""
            strName = ""

            If SelectedDataset.ConnectionTypeIndex = 0 Then

                ' A False result has already shown its own message, where there was one, so this
                ' just stops.
                If GetDefaultAllGroupPath(CurrentWorkingOnDatabasePath, 0, False, strPath, strName) = False Then
                    Exit Sub
                End If

            End If
            If SelectedDataset.ConnectionTypeIndex >= 1 Then

                If GetDefaultAllGroupPath(SelectedDataset.EpiDatasetPath, 1, False, strPath, strName) = False Then
                    Exit Sub
                End If

            End If

            ' strName is filled by GetDefaultAllGroupPath but is not used here; only the path is
            ' passed on.
            FindAllLocationsFromLib(strPath, aLocationListFromDB, False)

        Catch objException As System.Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub
    ''' <summary>
    ''' Same as the location version with blnGivenGroupAsParameter True, so the "_AllParameter" file
    ''' is loaded into aParameterListFromDB.
    ''' </summary>
    Private Sub FindAllParameter_SkipScanDB()

        Try
            Dim strPath As String
            Dim strName As String
            strPath = ""
            strName = ""

            If SelectedDataset.ConnectionTypeIndex = 0 Then

                ' Index 0 needs the Access file to exist, or GetDefaultAllGroupPath shows an error
                ' and returns False.
                If GetDefaultAllGroupPath(CurrentWorkingOnDatabasePath, 0, True, strPath, strName) = False Then
                    Exit Sub
                End If

            End If
            If SelectedDataset.ConnectionTypeIndex >= 1 Then

                If GetDefaultAllGroupPath(SelectedDataset.EpiDatasetPath, 1, True, strPath, strName) = False Then
                    Exit Sub
                End If

            End If

            FindAllParametersFromLib(strPath, aParameterListFromDB, False)

        Catch objException As System.Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    'loading location function 2

    Private Sub UpdateDefaultAllLocationGroup()
        ' Saves aLocationListFromDB to the default all-location group file, then writes back the
        ' group's metadata with the current user, time and a QA/QC tag. The metadata is written
        ' only when the save succeeds.
        Try


            Dim strPath As String
            Dim strName As String
            strPath = ""
            strName = ""

            ' Passes ConnectionTypeIndex as it is, with EpiDatasetPath even for index 0, where
            ' that path must name an existing file.
            If GetDefaultAllGroupPath(SelectedDataset.EpiDatasetPath, SelectedDataset.ConnectionTypeIndex, False, strPath, strName) = False Then
                Exit Sub
            End If

            Dim objGroupOperation As EltaTix.clsGroupOperation = New EltaTix.clsGroupOperation
            Dim objGroupProperty As EltaTix.clsGeneralGroup = New EltaTix.clsGeneralGroup

            ' If the existing file cannot be read, objGroupProperty keeps its newly constructed
            ' values, and those are what get written after the save.
            If objGroupOperation.ReadAssociatedInfoFromAnySingleGroupFile(strPath, objGroupProperty) Then

                objGroupProperty.LastModifiedBy = modSystem_ValiTest.g_strSystemUserName
                objGroupProperty.LastModifiedOn = Now
                ' The text search, case ignored, keeps repeated updates from appending the tag
                ' more than once.
                If InStr(objGroupProperty.GroupDescription, "(updated with QA/QC)", CompareMethod.Text) = 0 Then
                    objGroupProperty.GroupDescription = objGroupProperty.GroupDescription & " (updated with QA/QC)"
                End If

            End If


            ' The metadata write comes after the save and only when it returns True, so a failed
            ' save leaves the file's group info unchanged and logs nothing.
            If SaveLocationGroupSingle(aLocationListFromDB, True, strPath) Then
                InsertMessage("Location Group is updated :" & strPath, False)
                rtfLog.Text = rtfLog.Text & vbCrLf & " - Location Group saved as :" & strPath
                objGroupOperation.SetAssociatedInfoToAnySingleGroupFile(strPath, "", objGroupProperty)
            End If


        Catch objException As System.Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

#End Region

End Class
