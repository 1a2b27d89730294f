' Loads location and parameter group lists for this query form from XML template files and fills
' the matching combo boxes. Each group file is read into a DataSet, one row per Location or
' Parameter element, and turned into clsLocation or clsParameter objects whose alternate names are
' cut out of a single marker-delimited string. The resulting ArrayList and the longest name length
' then go to a combo filler that sizes the drop-down. For parameters,
' LoadParameterListWithPreferredGroup first reads the group meta template into
' aParameterGroupList, repairs missing dataset paths (asking the user when needed), lists only the
' groups that fit the current database and picks a starting group. It then loads one group's
' parameters through the two helpers. Failures are reported through InsertMessage, ErrorProvider1
' or a message box, and the Boolean readers return False so the caller skips filling its combo.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.IO
Imports System.Xml
Imports System.Data
Imports ADODB
Imports System.Data.OleDb
Imports System.Collections
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports EltaTix

Namespace EPIPHINY
Partial Public Class frmQueryMainNew2
    Inherits System.Windows.Forms.Form


#Region "Location"

    ''' <summary>
    ''' Reads one location group file into aReturnLocationArrayList as clsLocation objects. It
    ''' returns in intReturnMaxLength the length of the longest LocationName, which the combo filler
    ''' uses to size its drop-down. Returns False after reporting when the file is missing, has no
    ''' Location table, or any step throws.
    ''' </summary>
    Private Function PopulateSingleLocationArrayList( _
            ByVal strGivenGroupPath As String, _
            ByRef aReturnLocationArrayList As ArrayList, _
            ByRef intReturnMaxLength As Integer _
            ) As Boolean

        Try

            ' An empty path fails quietly; only a non-empty path that does not point to a file is
            ' reported, both in the message log and beside cboLocationGroup.
            If (Not File.Exists(strGivenGroupPath)) Then
                If (Len(strGivenGroupPath) > 0) Then
                    Dim ErrorString As String = "Invalid Location Group List Template file: " & strGivenGroupPath
                    InsertMessage(ErrorString, True)
                    ErrorProvider1.SetError(cboLocationGroup, ErrorString)
                End If
                Return False
            End If

            '===

            Dim tmpXmlReader As New XmlTextReader(strGivenGroupPath)
            ' With no resolver, the reader does not fetch external resources such as referenced
            ' DTDs while the file is parsed.
            tmpXmlReader.XmlResolver = Nothing
            Dim tmpDataSet As New DataSet
            Dim tmpDataTable As New DataTable

            Dim tmpDataRow As DataRow
            Dim ToTalAlt As Integer
            Dim Alt As String()
            Dim intIndex As Integer

            '===

            Alt = Nothing
            tmpDataSet.Clear()
            Try
                ' ReadXml infers the schema, so each repeated Location element becomes a row of a
                ' table named "Location" and its child elements become columns; the Finally closes
                ' the file even when parsing throws.
                tmpDataSet.ReadXml(tmpXmlReader)
            Finally
                tmpXmlReader.Close()
            End Try
            tmpDataTable = tmpDataSet.Tables.Item("Location")
            tmpXmlReader.Close()

            If (Not tmpDataTable Is Nothing) Then

                Dim i As Integer

                Dim tmpName As String = ""
                Dim tmpAltName As String = ""
                Dim tmpTemp As String
                Dim tmpTempStart As String
                Dim tmpTempFinish As String

                Dim tmpclsLocation As clsLocation

                Dim tmpLength As Integer

                ' The caller's list is cleared only once a Location table exists, so earlier
                ' failures leave its previous contents in place.
                aReturnLocationArrayList.Clear()
                ToTalAlt = 0
                intReturnMaxLength = 0
                For i = 0 To (tmpDataTable.Rows.Count - 1)
                    tmpDataRow = tmpDataTable.Rows(i)
                    ' Reset on every row so one row's alternate names never carry over to the
                    ' next.
                    Alt = Nothing

                    ' Rows without a LocationName are skipped and do not count toward the maximum
                    ' length. The LocationName column itself must exist, or Item throws and the
                    ' Catch reports the error.
                    If (Not tmpDataRow.Item("LocationName") Is DBNull.Value) Then
                        tmpName = tmpDataRow.Item("LocationName").ToString

                        tmpLength = Len(tmpName)
                        If (intReturnMaxLength < tmpLength) Then
                            intReturnMaxLength = tmpLength
                        End If

                        ' Like the optional columns below, AltNamesTotal and AltNames are read only
                        ' when both columns exist.
                        If tmpDataTable.Columns.Contains("AltNamesTotal") AndAlso tmpDataTable.Columns.Contains("AltNames") AndAlso (Len(tmpDataRow.Item("AltNamesTotal").ToString) <> 0) Then

                            ' A non-numeric total makes CInt throw, which ends the whole load in
                            ' the Catch rather than skipping only this row.
                            ToTalAlt = CInt(tmpDataRow.Item("AltNamesTotal").ToString)
                            If (ToTalAlt >= 1) Then
                                ' Entry n sits between the markers [-#n] and [-#n+1]. For
                                ' "[-#0]Foo[-#1]Bar[-#2]" with a total of 2: [-#0] is at 1, so
                                ' entry 0 starts at 6, and [-#1] at 9 gives Mid(...,6,3) = "Foo";
                                ' entry 1 runs from 14 to [-#2] at 17, giving "Bar". A closing
                                ' marker after the last entry is required: without it InStr
                                ' returns 0, the length goes negative and Mid throws.
                                ReDim Alt(ToTalAlt - 1)
                                tmpAltName = tmpDataRow.Item("AltNames").ToString
                                For intIndex = 0 To (ToTalAlt - 1)
                                    tmpTempStart = "[-#" & CStr(intIndex) & "]"
                                    tmpTempFinish = "[-#" & CStr(intIndex + 1) & "]"
                                    Alt(intIndex) = Mid(tmpAltName, InStr(tmpAltName, tmpTempStart) + Len(tmpTempStart), InStr(tmpAltName, tmpTempFinish) - (InStr(tmpAltName, tmpTempStart) + Len(tmpTempStart)))
                                Next
                            Else
                                Alt = Nothing
                            End If

                        End If

                        tmpclsLocation = New clsLocation(tmpName, Alt)

                        If (tmpDataTable.Columns.Contains("LocationDescription")) Then
                            If (Not tmpDataRow.Item("LocationDescription") Is DBNull.Value) Then
                                tmpclsLocation.LocationDescription = tmpDataRow.Item("LocationDescription").ToString
                            End If
                        End If

                        If (tmpDataTable.Columns.Contains("LocationCoordinatesName")) Then
                            If (Not tmpDataRow.Item("LocationCoordinatesName") Is DBNull.Value) Then
                                tmpclsLocation.LocationCoordinatesName = tmpDataRow.Item("LocationCoordinatesName").ToString
                            End If
                        End If

                        ' Coordinates are set only when the text passes IsNumeric; other values
                        ' leave the property as clsLocation initialised it.
                        If (tmpDataTable.Columns.Contains("LocationEast")) Then
                            If (Not tmpDataRow.Item("LocationEast") Is DBNull.Value) Then
                                tmpTemp = tmpDataRow.Item("LocationEast").ToString
                                If (IsNumeric(tmpTemp)) Then
                                    tmpclsLocation.LocationEast = CDbl(tmpTemp)
                                End If
                            End If
                        End If

                        If (tmpDataTable.Columns.Contains("LocationNorth")) Then
                            If (Not tmpDataRow.Item("LocationNorth") Is DBNull.Value) Then
                                tmpTemp = tmpDataRow.Item("LocationNorth").ToString
                                If (IsNumeric(tmpTemp)) Then
                                    tmpclsLocation.LocationNorth = CDbl(tmpTemp)
                                End If
                            End If
                        End If

                        aReturnLocationArrayList.Add(tmpclsLocation)
                    End If

                Next

            Else

                Dim ErrorString As String = "Invalid Location Group file: " & strGivenGroupPath
                InsertMessage(ErrorString, True)
                ErrorProvider1.SetError(cboLocationGroup, ErrorString)
                Return False

            End If

            '===

            tmpXmlReader = Nothing
            tmpDataSet.Dispose()
            tmpDataSet = Nothing


            Return True

        Catch ex As Exception
            ' Inside a Catch the VB Err object reflects the caught exception, so its Description
            ' and Number describe ex.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Refills cboLocation and sets its drop-down width: a longest name over 20 characters gives
    ''' 302 pixels, otherwise 148, so a 25-character name widens the list.
    ''' </summary>
    Private Sub PopulateSingleLocationComboBoxBasedOnArrayList( _
            ByVal aGivenArrayList As ArrayList, _
            ByVal intGivenMaxLength As Integer _
            )

        Try
            ' An empty list returns before the items are cleared, so the combo keeps its old
            ' entries, but the Finally block still clears the selection and text.
            If (aGivenArrayList.Count = 0) Then
                Exit Sub
            End If

            '===

            Dim i As Integer

            cboLocation.Items.Clear()

            For i = 0 To (aLocationList_CurrentSelected.Count - 1)
                cboLocation.Items.Add(aLocationList_CurrentSelected(i))
            Next

            If (intGivenMaxLength > 20) Then
                cboLocation.DropDownWidth = 302
            Else
                cboLocation.DropDownWidth = 148
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            cboLocation.SelectedIndex = -1
            cboLocation.ResetText()
            cboLocation.Refresh()
        End Try

    End Sub

#End Region

#Region "Parameter"

    ''' <summary>
    ''' Builds the parameter group combo from the meta template, then loads one group's parameters
    ''' into cboParameter. A non-empty strGivenPreferredGroupFilePath names the group to select, and
    ''' it is also the file whose parameters are loaded, but only while ParameterGroupFilterIsOn is
    ''' True.
    ''' </summary>
    Private Sub LoadParameterListWithPreferredGroup( _
            ByVal strGivenPreferredGroupFilePath As String _
            )

        Dim tmpActualMaxLength As Integer

        Try

            '=========
            Dim strError As String
            strError = ""

            If (Not File.Exists(MyProject.MetaParameterTemplate)) Then
                strError = "Invalid Parameter Group Meta Template: " & MyProject.MetaParameterTemplate
                InsertMessage(strError, True)
                Exit Sub
            End If

            Dim strAllParameterGroupPathOfDefaultBD As String
            strAllParameterGroupPathOfDefaultBD = ""
            ' This path is used both to rank the starting group and as the fallback file for the
            ' parameter list.
            If (GetDefaultAllParameterGroupTemplateOfMyProjectDefaultBD(strAllParameterGroupPathOfDefaultBD) = False) Then
                strError = "Invalid default All Parameter Group"
                InsertMessage(strError, True)
                Exit Sub
            End If


            ' These index positions in cboParameterGroup, not in aParameterGroupList, because
            ' groups for other databases are left out of the combo; -1 means no such group was
            ' seen.
            Dim intDefaultGroupIndex As Integer = -1
            Dim intPreferredGroupIndex As Integer = -1
            Dim intLibraryGroupIndex As Integer = -1
            Dim intFinalSelectedGroupIndex As Integer = -1

            Dim j As Integer
            Dim intList As Integer = 0

            Dim tmpMaxLength As Integer
            tmpMaxLength = 0
            ' On failure the parameter combo is emptied as well, so it does not keep showing
            ' parameters for a group list that could not be read.
            If (ReadGeneralGroupMetaTemplate("ParameterListMeta", MyProject.MetaParameterTemplate, aParameterGroupList, False, False, False) = False) Then
                strError = "Invalid Parameter Group MetaList file: " & MyProject.MetaParameterTemplate
                InsertMessage(strError, True)
                ErrorProvider1.SetError(cboParameterGroup, strError)
                cboParameter.Items.Clear()
                cboParameter.SelectedIndex = -1
                cboParameter.Refresh()
                Exit Sub

            Else

                ' With no groups, the method returns before any selection is made and before any
                ' parameters are loaded.
                If (aParameterGroupList.Count = 0) Then
                    cboParameterGroup.Items.Clear()
                    Exit Sub
                End If

                cboParameterGroup.Items.Clear()

                ' tmpContinueProcess controls whether the repair dialog is still shown, and
                ' tmpContinueProcess2 records a cancel applied to the rest. tmpSelectedDatasetPath
                ' keeps the last picked path for reuse, and tmpIsChanged marks that the meta list
                ' must be saved.
                Dim tmpContinueProcess As Boolean = True
                Dim tmpContinueProcess2 As Boolean = False
                Dim tmpSelectedDatasetPath As String = ""
                Dim tmpIsChanged As Boolean = False

                For j = 0 To (aParameterGroupList.Count - 1)

                    ' Only groups whose dataset path is set, contains no "@", and is not an
                    ' existing file are repaired; paths containing "@" are never checked against
                    ' the file system.
                    If (Len(aParameterGroupList(j).DataSetPath) > 0) _
                    AndAlso (InStr(aParameterGroupList(j).DataSetPath, "@", CompareMethod.Text) = 0) _
                    AndAlso (Not System.IO.File.Exists(aParameterGroupList(j).DataSetPath)) Then

                        Dim tmpclsGeneralGroup As New clsGeneralGroup

                        ' The path recorded in the group file itself is tried first; if that file
                        ' exists, it replaces the meta entry without asking the user.
                        If (ReadAssociatedInfoFromAnySingleGroupFile(aParameterGroupList(j).GroupListPath, tmpclsGeneralGroup)) Then

                            If (Len(tmpclsGeneralGroup.DataSetPath) > 0) _
                            AndAlso (InStr(tmpclsGeneralGroup.DataSetPath, "@", CompareMethod.Text) = 0) _
                            AndAlso (System.IO.File.Exists(tmpclsGeneralGroup.DataSetPath)) Then

                                aParameterGroupList(j).DataSetPath = tmpclsGeneralGroup.DataSetPath
                                tmpIsChanged = True

                            Else

                                ' The dialog is shown while tmpContinueProcess is True. Cancel
                                ' without the same-action option asks again for the next broken
                                ' group, while cancel with it leaves every later broken group
                                ' unchanged. A picked path without the option asks again next
                                ' time; with it, the same path is written silently to each later
                                ' broken group.
                                If (tmpContinueProcess = True) Then
                                    Dim tmpfrmGroupFileDatasetPathReset As New frmGroupFileDatasetPathReset

                                    tmpfrmGroupFileDatasetPathReset.SelectedGroup = tmpclsGeneralGroup
                                    tmpfrmGroupFileDatasetPathReset.ShowDialog()

                                    If (tmpfrmGroupFileDatasetPathReset.UserCanceled = True) Then
                                        tmpContinueProcess = Not tmpfrmGroupFileDatasetPathReset.SameActionForTheRest
                                        tmpContinueProcess2 = tmpfrmGroupFileDatasetPathReset.SameActionForTheRest

                                    Else

                                        tmpSelectedDatasetPath = tmpfrmGroupFileDatasetPathReset.SelectedDatasetPath

                                        tmpContinueProcess = Not tmpfrmGroupFileDatasetPathReset.SameActionForTheRest

                                        aParameterGroupList(j).DataSetPath = tmpSelectedDatasetPath

                                        ' The picked path goes into the group file as well as the
                                        ' meta list, so the next read of that group file finds it.
                                        SetAssociatedInfoToAnySingleGroupFile(aParameterGroupList(j).GroupListPath, tmpSelectedDatasetPath, tmpclsGeneralGroup)

                                        tmpIsChanged = True

                                    End If

                                Else
                                    ' The empty branch is the cancel-for-the-rest case, where the
                                    ' group keeps its missing path.
                                    If (tmpContinueProcess2 = True) Then

                                    Else
                                        aParameterGroupList(j).DataSetPath = tmpSelectedDatasetPath
                                        SetAssociatedInfoToAnySingleGroupFile(aParameterGroupList(j).GroupListPath, tmpSelectedDatasetPath, tmpclsGeneralGroup)
                                        tmpIsChanged = True
                                    End If

                                End If

                            End If

                        End If

                    End If

                    ' Only groups with no dataset path, groups whose path matches the current
                    ' database ignoring case, and shared groups enter the combo; only these count
                    ' toward the maximum name length.
                    If (Len(aParameterGroupList(j).DataSetPath) = 0) _
                    OrElse (aParameterGroupList(j).DataSetPath.ToString.ToLower = MyProject.ProjectCurrentSelectedDB.ToLower) _
                    OrElse aParameterGroupList(j).GroupListAsShared Then

                        Dim tmpLength As Integer
                        tmpLength = Len(aParameterGroupList(j).GroupListName)
                        If (tmpMaxLength < tmpLength) Then
                            tmpMaxLength = tmpLength
                        End If

                        ' An unavailable group is still added to the combo but is logged and never
                        ' becomes a starting candidate.
                        If (aParameterGroupList(j).GroupListAvailable = False) Then
                            strError = "Invalid Parameter Group List Path: " & aParameterGroupList(j).GroupListPath
                            InsertMessage(strError, True)
                        Else

                            ' When several groups carry the same flag, the last one listed wins
                            ' because each match overwrites the index.
                            If aParameterGroupList(j).GroupListAsDefault = True Then
                                intDefaultGroupIndex = intList
                            End If
                            If aParameterGroupList(j).GroupListAsLibrary = True Then
                                intPreferredGroupIndex = intList
                            End If
                            If aParameterGroupList(j).GroupListPath.ToLower = strAllParameterGroupPathOfDefaultBD.ToLower Then
                                intLibraryGroupIndex = intList
                            End If

                        End If

                        cboParameterGroup.Items.Add(aParameterGroupList(j))
                        ' intList always equals the combo index the next listed group will get.
                        intList += 1

                    End If

                Next

                ' The meta template is saved only when some dataset path changed, and the data
                ' window is signalled only if that save succeeds.
                If (tmpIsChanged) Then
                    If (SaveGeneralGroupMeta("ParameterListMeta", aParameterGroupList, MyProject.MetaParameterTemplate)) Then
                        SendSignalToDataWindowAsParameterGroupChanged()
                    End If
                End If

            End If

            If (tmpMaxLength > 20) Then
                cboParameterGroup.DropDownWidth = 302
            Else
                cboParameterGroup.DropDownWidth = 148
            End If

            optParameterGroup.Checked = True

            '! Here you can change the default group to start with
            intFinalSelectedGroupIndex = intList - 1

            ' Priority from lowest to highest: the last listed group, the default database's
            ' all-parameter group, a GroupListAsLibrary group, then a GroupListAsDefault group.
            ' With three groups listed and only item 1 flagged as library, the result is 1. If
            ' nothing was listed, intList is 0 and the index stays -1, meaning no selection.
            If (intLibraryGroupIndex >= 0) Then
                intFinalSelectedGroupIndex = intLibraryGroupIndex
            End If

            If (intPreferredGroupIndex >= 0) Then
                intFinalSelectedGroupIndex = intPreferredGroupIndex
            End If

            If (intDefaultGroupIndex >= 0) Then
                intFinalSelectedGroupIndex = intDefaultGroupIndex
            End If

            '! Here you can fix the default group to start with
            If (Len(strGivenPreferredGroupFilePath) > 0) Then

                ' A given group file that matches a listed path, ignoring case, overrides every
                ' flag; if nothing matches, the flag-based choice stands. Items are read
                ' late-bound, so each must expose GroupListPath.
                For j = 0 To (cboParameterGroup.Items.Count - 1)
                    If (strGivenPreferredGroupFilePath.ToLower = cboParameterGroup.Items(j).GroupListPath.ToLower) Then
                        intFinalSelectedGroupIndex = j
                        Exit For
                    End If
                Next

            End If


            ' Otherwise the default database's all-parameter group is loaded, even when the combo
            ' will select a different group.
            If (Len(strGivenPreferredGroupFilePath) = 0 OrElse ParameterGroupFilterIsOn = False) Then
                strGivenPreferredGroupFilePath = strAllParameterGroupPathOfDefaultBD
            End If
            ' On a failed read the parameter combo keeps its previous items.
            If (PopulateSingleParameterArrayList(strGivenPreferredGroupFilePath, aParameterList_CurrentSelected, tmpActualMaxLength)) Then
                PopulateSingleParameterComboBoxBasedOnArrayList(aParameterList_CurrentSelected, tmpActualMaxLength)
            End If
            ' Applied after the parameter list is loaded; changing SelectedIndex raises the
            ' combo's SelectedIndexChanged event.
            cboParameterGroup.SelectedIndex = intFinalSelectedGroupIndex


            Exit Sub

        Catch ex As Exception
            ' An exception partway through leaves the group combo only partly filled.
            MessageBox.Show("Parameter Meta XML reader failed." & vbCrLf & Err.Description, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Reads one parameter group file into aReturnParameterArrayList as clsParameter objects, each
    ''' holding a name, a CasNum, alternate names and alternate CasNum values. The longest
    ''' ParameterName length is returned through intReturnMaxLength, and False after reporting on a
    ''' missing file, no Parameter table, or any exception.
    ''' </summary>
    Private Function PopulateSingleParameterArrayList( _
            ByVal strGivenGroupPath As String, _
            ByRef aReturnParameterArrayList As ArrayList, _
            ByRef intReturnMaxLength As Integer _
            ) As Boolean

        ' Unlike the location reader, every missing path is reported here, including an empty one.
        If (Not File.Exists(strGivenGroupPath)) Then
            Dim tmpParameterError As String = "Invalid Parameter Group List Template file: " & strGivenGroupPath
            InsertMessage(tmpParameterError, True)
            ErrorProvider1.SetError(cboParameterGroup, tmpParameterError)
            Return False
        End If

        '=== 

        Dim tmpXmlReader As New XmlTextReader(strGivenGroupPath)
        tmpXmlReader.XmlResolver = Nothing
        Dim tmpDataSet As New DataSet
        Dim tmpDataTable As New DataTable

        Dim tmpDataRow As DataRow
        Dim ToTalAlt As Integer
        Dim Alt As String()
        Dim intIndex As Integer
        Dim tmpAltName As String
        Dim tmpTempStart As String
        Dim tmpTempFinish As String
        Dim tmpName As String
        Dim tmpCasNum As String

        '=== 

        Dim AltCasNums() As String
        Dim i As Integer

        Alt = Nothing
        AltCasNums = Nothing

        Try
            Dim tmpParameter As clsParameter

            Dim tmpLength As Integer

            tmpDataSet.Clear()
            ' Cleared before parsing, so any later failure leaves the caller with an empty list
            ' rather than the old one.
            aReturnParameterArrayList.Clear()
            Try
                tmpDataSet.ReadXml(tmpXmlReader)
            Finally
                tmpXmlReader.Close()
            End Try
            tmpDataTable = tmpDataSet.Tables.Item("Parameter")
            tmpXmlReader.Close()

            ToTalAlt = 0
            If (Not tmpDataTable Is Nothing) Then

                ' Set only when a Parameter table exists, so on the invalid-file path the caller's
                ' value is unchanged.
                intReturnMaxLength = 0
                For i = 0 To (tmpDataTable.Rows.Count - 1)
                    tmpDataRow = tmpDataTable.Rows(i)
                    Alt = Nothing
                    AltCasNums = Nothing
                    ' ParameterName, CasNum, AltNamesTotal and AltCasNumsTotal are read without a
                    ' column check, so a file lacking any of them throws and the load fails in the
                    ' Catch.
                    If (Not tmpDataRow.Item("ParameterName") Is DBNull.Value) Then

                        tmpName = tmpDataRow.Item("ParameterName").ToString
                        tmpCasNum = tmpDataRow.Item("CasNum").ToString

                        tmpLength = Len(tmpName)
                        If (intReturnMaxLength < tmpLength) Then
                            intReturnMaxLength = tmpLength
                        End If

                        If (Len(tmpDataRow.Item("AltNamesTotal").ToString) <> 0) Then

                            ToTalAlt = CInt(tmpDataRow.Item("AltNamesTotal").ToString)

                            ' A total of 0 means no alternates. An empty total field leaves Alt
                            ' as Nothing.
                            If (ToTalAlt = 0) Then
                                Alt = Nothing
                            Else

                                tmpAltName = tmpDataRow.Item("AltNames").ToString
                                ' A negative total passes the zero check but fails this one, so
                                ' the array stays Nothing.
                                If (ToTalAlt >= 1) Then
                                    ReDim Alt(ToTalAlt - 1)
                                    For intIndex = 0 To (ToTalAlt - 1)
                                        tmpTempStart = "[-#" & CStr(intIndex) & "]"
                                        tmpTempFinish = "[-#" & CStr(intIndex + 1) & "]"
                                        ' Same [-#n] marker format as the location reader,
                                        ' including the required marker after the last entry.
                                        Alt(intIndex) = Mid(tmpAltName, InStr(tmpAltName, tmpTempStart) + Len(tmpTempStart), InStr(tmpAltName, tmpTempFinish) - (InStr(tmpAltName, tmpTempStart) + Len(tmpTempStart)))
                                    Next
                                End If

                            End If

                        End If

                        ' ToTalAlt is reused here for the CasNum count. For "[-#0]A[-#1]" with a
                        ' total of 1, [-#0] ends at 5 and [-#1] is at 7, so the single entry is
                        ' Mid(...,6,1) = "A".
                        If (Len(tmpDataRow.Item("AltCasNumsTotal").ToString) <> 0) Then

                            ToTalAlt = CInt(tmpDataRow.Item("AltCasNumsTotal").ToString)

                            If (ToTalAlt = 0) Then
                                AltCasNums = Nothing
                            Else

                                tmpAltName = tmpDataRow.Item("AltCasNums").ToString
                                If (ToTalAlt >= 1) Then
                                    ReDim AltCasNums(ToTalAlt - 1)
                                    For intIndex = 0 To (ToTalAlt - 1)
                                        tmpTempStart = "[-#" & CStr(intIndex) & "]"
                                        tmpTempFinish = "[-#" & CStr(intIndex + 1) & "]"
                                        AltCasNums(intIndex) = Mid(tmpAltName, InStr(tmpAltName, tmpTempStart) + Len(tmpTempStart), InStr(tmpAltName, tmpTempFinish) - (InStr(tmpAltName, tmpTempStart) + Len(tmpTempStart)))
                                    Next
                                End If

                            End If

                        End If

                        tmpParameter = New clsParameter(tmpName, tmpCasNum, Alt, AltCasNums)

                        aReturnParameterArrayList.Add(tmpParameter)

                    End If
                Next

            Else
                Dim tmpParameterError As String = "Invalid Parameter Group file: " & strGivenGroupPath
                InsertMessage(tmpParameterError, True)
                ErrorProvider1.SetError(cboParameterGroup, tmpParameterError)
                Return False
            End If

            tmpXmlReader = Nothing
            tmpDataSet.Dispose()
            tmpDataSet = Nothing
            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Refills cboParameter with the given clsParameter objects in list order and sizes its
    ''' drop-down using the same 20-character rule as the other combos.
    ''' </summary>
    Private Sub PopulateSingleParameterComboBoxBasedOnArrayList( _
            ByVal aGivenArrayList As ArrayList, _
            ByVal intGivenMaxLength As Integer _
            )

        Dim i As Integer

        Try

            ' An empty list returns without clearing, so the old parameters stay listed, though
            ' the Finally still clears the selection and text.
            If (aGivenArrayList.Count = 0) Then
                Exit Sub
            End If
            cboParameter.Items.Clear()

            For i = 0 To (aGivenArrayList.Count - 1)
                cboParameter.Items.Add(aGivenArrayList(i))
            Next

            If (intGivenMaxLength > 20) Then
                cboParameter.DropDownWidth = 302
            Else
                cboParameter.DropDownWidth = 148
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            cboParameter.SelectedIndex = -1
            cboParameter.ResetText()
            cboParameter.Refresh()
        End Try

    End Sub

#End Region

End Class
End Namespace
