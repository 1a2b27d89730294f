' Loads the selected dataset's distinct locations, parameters, sample dates, qualifiers and units
' into the form's list fields over OLE DB. It also reads location and parameter lists from XML
' group files, and rewrites the default all-parameters group file from aParameterListFromDB. So
' FindAllParametersFromDB must fill that list before UpdateDefaultAllParameterGroup runs. Each
' database reader builds a GROUP BY query with bracket-quoted names, passes it through
' g_objDbConnString with SelectedDataset.ConnectionTypeIndex, fills a DataSet, then clears and
' refills its list; errors go to a message box and the method returns. Option Compare Text makes
' the "=" and InStr comparisons in this file case-insensitive.
Option Compare Text

Imports System
Imports System.IO
Imports System.Data
Imports System.Data.OleDb
Imports System.Xml
Imports EltaTix


Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

#Region "Dim statements"

#End Region

    ''' <summary>
    ''' Marks the dataset's default all-parameters group file as refreshed and rewrites it from
    ''' aParameterListFromDB. The header info (user, time, description) is read first and updated in
    ''' memory, and is written back only after the parameter save succeeds.
    ''' </summary>
    Private Sub UpdateDefaultAllParameterGroup()
        Try

            Dim strGroupPath As String = ""
            Dim strDefaultGroupName As String = ""

            Dim blnGetPath As Boolean

            ' A False result ends the method before anything is read or saved; otherwise
            ' strGroupPath names the file that is read and rewritten below.
            blnGetPath = GetDefaultAllGroupPath(SelectedDataset.EpiDatasetPath, SelectedDataset.ConnectionTypeIndex, True, strGroupPath, strDefaultGroupName)
            If blnGetPath = False Then Exit Sub

            Dim objGroupOperation As New clsGroupOperation

            Dim aGeneralGroup = New clsGeneralGroup

            ' get current group details
            Dim blnGetGroupDetailResult = objGroupOperation.ReadAssociatedInfoFromAnySingleGroupFile(strGroupPath, aGeneralGroup)

            ' If the read fails, aGeneralGroup stays a freshly created clsGeneralGroup with no
            ' stamp, yet the save below still runs and that object is what gets written back.
            If blnGetGroupDetailResult = True Then

                ' update it
                aGeneralGroup.LastModifiedBy = g_strSystemUserName
                aGeneralGroup.LastModifiedOn = Now

                ' The marker is appended only once: "Metals" becomes "Metals (updated with
                ' QA/QC)", and a later run finds the text, in any case, and leaves the description
                ' alone.
                If InStr(aGeneralGroup.GroupDescription, "(updated with QA/QC)", CompareMethod.Text) = 0 Then
                    aGeneralGroup.GroupDescription = aGeneralGroup.GroupDescription + " (updated with QA/QC)"

                End If

            End If

            ' The log entries and the header write-back happen only when the save reports True, so
            ' a failed save leaves the file's header as it was.
            Dim blnSaveResult As Boolean = SaveParameterGroupSingle(aParameterListFromDB, True, strGroupPath)
            If blnSaveResult = True Then
                InsertMessage("Parameter Group is updated :" & strGroupPath, False)

                rtfLog.Text = rtfLog.Text & vbCrLf & " - Parameter Group saved as :" & strGroupPath

                ' Runs after the parameter save, so the updated header goes into the file that was
                ' just saved.
                objGroupOperation.SetAssociatedInfoToAnySingleGroupFile(strGroupPath, "", aGeneralGroup)

            End If

        Catch ex As Exception
            ' Inside a Catch the Err object mirrors ex, so its description and number describe the
            ' same exception; nothing done earlier is rolled back.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Fills aLocationListFromDB with one clsLocation per distinct value of the given field, in the
    ''' database's sort order.
    ''' </summary>
    Private Sub FindAllLocationsFromDB(ByVal strGivenDbConnection As String, ByVal strGivenTableName As String, ByVal strGivenFieldName As String)
        Try
            Dim cnDb As OleDbConnection = New OleDbConnection(strGivenDbConnection)
            Dim daDb As OleDbDataAdapter = New OleDbDataAdapter
            Dim ds As DataSet = New DataSet
            Dim i As Integer

            ' For example, table tData and field Location give [tData].[Location], so names
            ' containing spaces still form valid SQL.
            Dim strLocationFieldName As String = "[" & strGivenTableName & "].[" & strGivenFieldName & "]"
            Dim strTableName As String = "[" & strGivenTableName & "]"
            Dim strSqlSelect As String = ""
            'Ada apa dengan distinct kok listbox nya dobel - dobel ??? --> Pakai Group by

            strSqlSelect = "SELECT " & strLocationFieldName & " FROM " & strTableName & " GROUP BY " & strLocationFieldName & " ORDER BY " & strLocationFieldName

            g_objDbConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSqlSelect)

            daDb.SelectCommand = New OleDbCommand(strSqlSelect, cnDb)

            ' clear any previous information first..
            ds.Clear()
            ' Fill opens the closed connection itself and closes it again afterwards; a query
            ' error throws here and jumps to the Catch before the list is cleared, so the previous
            ' list survives.
            daDb.Fill(ds, "DistinctSampleLocation")

            ' A missing result table also exits before the clear and keeps the old list, whereas
            ' an empty result clears it below.
            If ds.Tables("DistinctSampleLocation") Is Nothing Then
                Exit Sub
            End If

            Dim lngTotalRowCount = ds.Tables("DistinctSampleLocation").Rows.Count

            aLocationListFromDB.Clear()

            If lngTotalRowCount < 1 Then
                Exit Sub
            End If

            Dim aLocation As clsLocation

            For i = 0 To lngTotalRowCount - 1
                ' Only column 0 is read; a null location becomes an empty name because DBNull's
                ' ToString returns an empty string.
                aLocation = New clsLocation(ds.Tables("DistinctSampleLocation").Rows(i).Item(0).ToString)

                aLocationListFromDB.Add(aLocation)
            Next

            cnDb.Close()

        Catch ex As Exception
            MessageBox.Show("Unable to read location information from the database file." & vbCrLf & Err.Description, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

    End Sub


    ''' <summary>
    ''' Builds one clsParameter per distinct parameter name. When a CAS field is given, each further
    ''' CAS number found for the same name is attached to that parameter as an alias instead of
    ''' creating a second entry.
    ''' </summary>
    Private Sub FindAllParametersFromDB(ByVal strGivenDbConnection As String, ByVal strGivenTableName As String, ByVal strGivenFieldName As String, ByVal strGivenCASFieldName As String)
        Try
            Dim cnDb As OleDbConnection = New OleDbConnection(strGivenDbConnection)
            Dim daDb As OleDbDataAdapter = New OleDbDataAdapter
            Dim ds As DataSet = New DataSet
            Dim blnHaveCASFieldName As Boolean = True
            Dim i, lngCount As Integer

            ' An empty CAS field name switches to a name-only query and gives every parameter an
            ' empty CAS number.
            If Len(strGivenCASFieldName) = 0 Then
                blnHaveCASFieldName = False
            End If

            Dim strParameterFieldName As String
            Dim strCASFieldName As String
            Dim strTableName As String
            Dim strSqlSelect As String

            strParameterFieldName = "[" & strGivenTableName & "].[" & strGivenFieldName & "]"
            strCASFieldName = "[" & strGivenTableName & "].[" & strGivenCASFieldName & "]"
            strTableName = "[" & strGivenTableName & "]"

            'Ada apa dengan distinct kok listbox nya dobel - dobel ??? --> Pakai Group by

            If blnHaveCASFieldName = True Then
                ' Ordering by name first keeps all rows of one name adjacent, which the merge loop
                ' below relies on; CAS numbers run descending within each name, so the first one
                ' seen becomes the parameter's main CAS.
                strSqlSelect = "SELECT " & strParameterFieldName & ", " & strCASFieldName & " FROM " & strTableName & " GROUP BY " & strParameterFieldName & ", " & strCASFieldName & " ORDER BY " & strParameterFieldName & ", " & strCASFieldName & " DESC"
            Else
                strSqlSelect = "SELECT " & strParameterFieldName & " FROM " & strTableName & " GROUP BY " & strParameterFieldName & " ORDER BY " & strParameterFieldName
            End If


            g_objDbConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSqlSelect)


            daDb.SelectCommand = New OleDbCommand(strSqlSelect, cnDb)

            ' clear any previous information first..
            ds.Clear()
            daDb.Fill(ds, "DistinctParameter")

            If ds.Tables("DistinctParameter") Is Nothing Then
                Exit Sub
            End If

            Dim lngTotalRowCount = ds.Tables("DistinctParameter").Rows.Count

            aParameterListFromDB.Clear()

            If lngTotalRowCount < 1 Then
                Exit Sub
            End If

            Dim strParameterName, strLastParam As String
            Dim strCASNum, strLastCAS As String

            ' The first row seeds both the list and the comparison value, so the loop starts at
            ' row 1; lngCount always equals the list's count, making lngCount - 1 the index of the
            ' last parameter added.
            strLastParam = ds.Tables("DistinctParameter").Rows(0).Item(0).ToString

            If blnHaveCASFieldName = True Then
                strLastCAS = ds.Tables("DistinctParameter").Rows(0).Item(1).ToString
            Else
                strLastCAS = ""
            End If


            Dim aParameter As clsParameter

            aParameter = New clsParameter(strLastParam, strLastCAS, False)

            aParameterListFromDB.Add(aParameter)

            lngCount = 1

            For i = 1 To lngTotalRowCount - 1

                strParameterName = ds.Tables("DistinctParameter").Rows(i).Item(0).ToString

                If blnHaveCASFieldName = True Then
                    strCASNum = ds.Tables("DistinctParameter").Rows(i).Item(1).ToString
                Else
                    strCASNum = ""
                End If

                ' The names are compared ignoring case. Example: rows (Lead, C2), (LEAD, C1),
                ' (Zinc, C3) give Lead with CAS C2 and alias C1, then Zinc with C3. Without a CAS
                ' field this branch passes an empty string as the alias.
                If strParameterName.ToUpper = strLastParam.ToUpper Then
                    aParameterListFromDB(lngCount - 1).AddAliasParameterCasNum(strCASNum)

                Else
                    aParameter = New clsParameter(strParameterName, strCASNum, False)

                    aParameterListFromDB.Add(aParameter)

                    lngCount = lngCount + 1

                    ' Only the name is compared on later rows, so updating strLastParam is what
                    ' moves the merge on to the new parameter.
                    strLastParam = strParameterName
                    strLastCAS = strCASNum

                End If

            Next

            cnDb.Close()

        Catch ex As Exception
            MessageBox.Show("Unable to read parameter information from the database file." & vbCrLf & Err.Description, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Loads distinct sample dates into aSampleDateListFromDB and decides whether the form shows
    ''' the full date list or offers the refresh button instead. With blnGivenGetThemAll False, at
    ''' most cint_BigNumberForDateTheHighestLimit rows are fetched.
    ''' </summary>
    Private Sub FindAllSampleDateFromDB(ByVal strGivenDbConnection As String, ByVal blnGivenGetThemAll As Boolean, ByVal strGivenTableName As String, ByVal strGivenFieldName As String)
        Try
            Dim cnDb As OleDbConnection = New OleDbConnection(strGivenDbConnection)
            Dim daDb As OleDbDataAdapter = New OleDbDataAdapter
            Dim ds As DataSet = New DataSet
            Dim i As Integer

            Dim strSampleDateFieldName As String
            Dim strTableName As String
            Dim strSqlSelect As String

            strSampleDateFieldName = "[" & strGivenTableName & "].[" & strGivenFieldName & "]"
            strTableName = "[" & strGivenTableName & "]"

            'Ada apa kok distinct listbox nya dobel - dobel ??? --> pakai goup by

            strSqlSelect = "SELECT " & strSampleDateFieldName & " FROM " & strTableName & " GROUP BY " & strSampleDateFieldName & " ORDER BY " & strSampleDateFieldName


            g_objDbConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSqlSelect)

            daDb.SelectCommand = New OleDbCommand(strSqlSelect, cnDb)

            ' clear any previous information first..
            ds.Clear()

            If blnGivenGetThemAll = True Then
                daDb.Fill(ds, "DistinctSampleDate")
            Else
                ' This Fill overload starts at record 0 and stops after the given maximum number
                ' of records, so in this mode the row count checked below cannot exceed that
                ' limit.
                daDb.Fill(ds, 0, cint_BigNumberForDateTheHighestLimit, "DistinctSampleDate")

            End If

            If ds.Tables("DistinctSampleDate") Is Nothing Then
                Exit Sub
            End If

            Dim lngTotalRowCount = ds.Tables("DistinctSampleDate").Rows.Count

            aSampleDateListFromDB.Clear()

            If lngTotalRowCount < 1 Then
                Exit Sub
            End If

            ' Above cint_BigNumberForDate rows, the graph and refresh buttons appear and
            ' blnShowAllDateTime is cleared; at or below it, both buttons are hidden and the flag
            ' is set. The tooltip quotes the actual row count.
            If lngTotalRowCount > cint_BigNumberForDate Then
                btnGraphNow.Visible = True
                btnRefreshDate.Visible = True

                Dim strMessage As String = "When the SampleDate contains too much data (" & lngTotalRowCount & "), it will take quite a while to populate the listbox, please click here to start."

                ToolTip1.SetToolTip(btnRefreshDate, strMessage)

                blnShowAllDateTime = False
            Else
                btnGraphNow.Visible = False
                btnRefreshDate.Visible = False

                blnShowAllDateTime = True

            End If


            Dim dtmSampleDate As Date
            Dim aSampleDate As clsSampleDate

            For i = 0 To lngTotalRowCount - 1
                ' Null or empty dates still add a default clsSampleDate, so the list keeps exactly
                ' one entry per returned row.
                If ds.Tables("DistinctSampleDate").Rows(i).Item(0) IsNot DBNull.Value AndAlso Len(ds.Tables("DistinctSampleDate").Rows(i).Item(0).ToString) > 0 Then
                    ' CDate parses the text with the current culture; text it can't parse throws,
                    ' and the Catch then shows its warning with the list only partly filled.
                    dtmSampleDate = CDate(ds.Tables("DistinctSampleDate").Rows(i).Item(0).ToString)
                    aSampleDate = New clsSampleDate(dtmSampleDate)
                    aSampleDateListFromDB.Add(aSampleDate)
                Else
                    aSampleDateListFromDB.Add(New clsSampleDate)
                End If

            Next

            cnDb.Close()

        Catch ex As Exception
            MessageBox.Show("Unable to read sampleDate information from the database file." & vbCrLf & Err.Description, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Turns each distinct qualifier into a clsValidValueList whose source is "SystemTable", whose
    ''' field is the translated name of the reserved Qualifier field and whose type is "Text".
    ''' </summary>
    Private Sub FindAllQualifiersFromDB(ByVal strGivenDbConnection As String, ByVal strGivenTableName As String, ByVal strGivenFieldName As String)
        Try
            Dim cnDb As OleDbConnection = New OleDbConnection(strGivenDbConnection)
            Dim daDb As OleDbDataAdapter = New OleDbDataAdapter
            Dim ds As DataSet = New DataSet
            Dim i As Integer

            Dim strQualifierFieldName As String
            Dim strTableName As String
            Dim strSqlSelect As String

            strQualifierFieldName = "[" & strGivenTableName & "].[" & strGivenFieldName & "]"
            strTableName = "[" & strGivenTableName & "]"


            'Ada apa dengan distinct kok listbox nya dobel - dobel ??? --> Pakai Group by

            strSqlSelect = "SELECT " & strQualifierFieldName & " FROM " & strTableName & " GROUP BY " & strQualifierFieldName & " ORDER BY " & strQualifierFieldName

            g_objDbConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSqlSelect)

            daDb.SelectCommand = New OleDbCommand(strSqlSelect, cnDb)
            ds.Clear()
            daDb.Fill(ds, "DistinctQualifier")

            If ds.Tables("DistinctQualifier") Is Nothing Then
                Exit Sub
            End If

            Dim lngTotalRowCount = ds.Tables("DistinctQualifier").Rows.Count

            aQualifierListFromDB.Clear()

            If lngTotalRowCount < 1 Then
                Exit Sub
            End If

            Dim strQualifierName As String

            Dim aValidValue As clsValidValueList

            For i = 0 To lngTotalRowCount - 1
                strQualifierName = ds.Tables("DistinctQualifier").Rows(i).Item(0).ToString

                ' Null qualifiers reach this point as empty strings, so each becomes an entry with
                ' an empty value.
                aValidValue = New clsValidValueList("SystemTable", astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Qualifier), "Text", strQualifierName, "", False)

                aQualifierListFromDB.Add(aValidValue)

            Next

            cnDb.Close()

        Catch ex As Exception
            MessageBox.Show("Unable to read qualifier information from the database file." & vbCrLf & Err.Description, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Loads each distinct unit and medium pair, so a unit used with two media yields two entries,
    ''' one per medium.
    ''' </summary>
    Private Sub FindAllUnitsFromDB(ByVal strGivenDbConnection As String, ByVal strGivenTableName As String, ByVal strGivenFieldName As String, ByVal strGivenMediumFieldName As String)
        Try
            Dim cnDb As OleDbConnection = New OleDbConnection(strGivenDbConnection)
            Dim daDb As OleDbDataAdapter = New OleDbDataAdapter
            Dim ds As DataSet = New DataSet
            Dim i As Integer

            Dim strUnitFieldName As String
            Dim strMediumFieldName As String
            Dim strTableName As String
            Dim strSqlSelect As String

            strUnitFieldName = "[" & strGivenTableName & "].[" & strGivenFieldName & "]"
            strMediumFieldName = "[" & strGivenTableName & "].[" & strGivenMediumFieldName & "]"
            strTableName = "[" & strGivenTableName & "]"

            'Ada apa dengan distinct kok listbox nya dobel - dobel ??? --> Pakai Group by

            strSqlSelect = "SELECT " & strUnitFieldName & ", " & strMediumFieldName & " FROM " & strTableName & " GROUP BY " & strUnitFieldName & ", " & strMediumFieldName & " ORDER BY " & strUnitFieldName & ", " & strMediumFieldName

            g_objDbConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSqlSelect)

            daDb.SelectCommand = New OleDbCommand(strSqlSelect, cnDb)

            ' clear any previous information first..
            ds.Clear()
            daDb.Fill(ds, "DistinctUnit")

            If ds.Tables("DistinctUnit") Is Nothing Then
                Exit Sub
            End If

            Dim lngTotalRowCount = ds.Tables("DistinctUnit").Rows.Count

            aUnitListFromDB.Clear()

            If lngTotalRowCount < 1 Then
                Exit Sub
            End If

            Dim aValidValue As clsValidValueList

            Dim strUnitName As String
            Dim strMediumName As String

            For i = 0 To lngTotalRowCount - 1
                strUnitName = ds.Tables("DistinctUnit").Rows(i).Item(0).ToString
                strMediumName = ds.Tables("DistinctUnit").Rows(i).Item(1).ToString

                ' The medium fills both the third and the fifth argument, with "Unit" as the field
                ' name, so each entry carries the medium it was found with.
                aValidValue = New clsValidValueList("SystemTable", "Unit", strMediumName, strUnitName, strMediumName, False)

                aUnitListFromDB.Add(aValidValue)
            Next


            cnDb.Close()

        Catch ex As Exception
            MessageBox.Show("Unable to read Unit information from the database file." & vbCrLf & Err.Description, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Reads a location list XML file into aReturnArrayList, one clsLocation per Location row, with
    ''' alternate names and coordinates. Each problem is logged through InsertMessage and, only when
    ''' blnGivenShowErrMsg is True, also shown in a message box.
    ''' </summary>
    Private Sub FindAllLocationsFromLib(ByVal strGivenGroupPath As String, ByRef aReturnArrayList As ArrayList, ByVal blnGivenShowErrMsg As Boolean)
        ' Option Compare Text makes this sentinel test case-insensitive; it returns without
        ' logging and leaves the caller's list untouched.
        If strGivenGroupPath = "Empty, error!" Then Exit Sub

        If Not File.Exists(strGivenGroupPath) Then
            If blnGivenShowErrMsg = True Then
                MessageBox.Show("Location list template path is invalid." & vbCrLf & strGivenGroupPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            InsertMessage("Location list template path is invalid." & strGivenGroupPath, True)
            Exit Sub
        End If

        Dim xmlreader As XmlTextReader = New XmlTextReader(strGivenGroupPath)
        ' With no resolver set, external resources that the file refers to, such as a DTD, are not
        ' fetched while parsing.
        xmlreader.XmlResolver = Nothing
        Dim ds As DataSet = New DataSet
        Dim drRow As DataRow
        Dim dtTable As DataTable = New DataTable
        Dim strArrayOfAltNamesFromXML() As String = Nothing
        Dim intTotalAltNames As Integer
        Dim intCount As Integer
        Dim intRowIndex As Integer
        Dim aLocation As clsLocation
        Dim strLocationName As String

        Dim strAltNamesIndicator As String
        Dim strNextAltNamesIndicator As String
        Dim strAllAlternateLocationName As String

        Try
            ds.Clear()
            ' The caller's list is cleared before parsing, so any later exit leaves it empty or,
            ' after a failing row, only partly filled.
            aReturnArrayList.Clear()
            ' ReadXml infers tables from element names, and the lookup below needs elements named
            ' Location; a column missing from the inferred schema, such as AltNamesTotal, makes
            ' the row lookups throw into the Catch.
            ds.ReadXml(xmlreader)

            dtTable = ds.Tables("Location")
            xmlreader.Close()
            intTotalAltNames = 0

            If dtTable Is Nothing = True Then
                If blnGivenShowErrMsg = True Then
                    MessageBox.Show("Location list is invalid." & vbCrLf & strGivenGroupPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                InsertMessage("Location list is invalid." & strGivenGroupPath, True)
                Exit Sub
            End If

            If dtTable.Rows.Count < 1 Then
                If blnGivenShowErrMsg = True Then
                    MessageBox.Show("Location list is empty." & vbCrLf & strGivenGroupPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                InsertMessage("Location list is empty." & strGivenGroupPath, True)
                Exit Sub
            End If

            For intRowIndex = 0 To dtTable.Rows.Count - 1
                drRow = dtTable.Rows(intRowIndex)

                strLocationName = drRow.Item("LocationName").ToString

                aLocation = New clsLocation(strLocationName)

                If Len(drRow.Item("AltNamesTotal").ToString) <> 0 Then
                    ' The text is converted to Integer implicitly, so a non-numeric total throws
                    ' here.
                    intTotalAltNames = drRow.Item("AltNamesTotal").ToString
                    strAllAlternateLocationName = drRow.Item("AltNames").ToString

                    If intTotalAltNames >= 1 Then

                        ' ReDim allocates a new array for every location, so each clsLocation
                        ' keeps its own alternate names rather than sharing one array.
                        ReDim strArrayOfAltNamesFromXML(0 To intTotalAltNames - 1)

                        For intCount = 0 To intTotalAltNames - 1

                            strAltNamesIndicator = "[-#" & intCount & "]"

                            strNextAltNamesIndicator = "[-#" & intCount + 1 & "]"

                            ' Each name is the text between marker [-#i] and marker [-#i+1], so
                            ' the field must hold one more marker than AltNamesTotal. Example:
                            ' total 2 and "[-#0]North Well[-#1]NW-1[-#2]" give start 6 and length
                            ' 16 - 6 = 10, "North Well", then "NW-1". Without the closing marker
                            ' the length is negative and Mid throws.
                            strArrayOfAltNamesFromXML(intCount) = Mid(strAllAlternateLocationName, InStr(strAllAlternateLocationName, strAltNamesIndicator, CompareMethod.Text) + Len(strAltNamesIndicator), (InStr(strAllAlternateLocationName, strNextAltNamesIndicator, CompareMethod.Text) - (InStr(strAllAlternateLocationName, strAltNamesIndicator, CompareMethod.Text) + Len(strAltNamesIndicator))))

                        Next

                        aLocation.AltNames = strArrayOfAltNamesFromXML
                    End If


                End If

                ' East and north are copied only when present and non-empty; otherwise the
                ' clsLocation keeps the value it was constructed with.
                If drRow.Item("LocationEast") IsNot DBNull.Value Then
                    If Len(drRow.Item("LocationEast").ToString) <> 0 Then aLocation.LocationEast = drRow.Item("LocationEast").ToString
                End If

                If drRow.Item("LocationNorth") IsNot DBNull.Value Then
                    If Len(drRow.Item("LocationNorth").ToString) <> 0 Then aLocation.LocationNorth = drRow.Item("LocationNorth").ToString
                End If


                ' No null check is needed here, because DBNull's ToString gives an empty string.
                aLocation.LocationCoordinatesName = drRow.Item("LocationCoordinatesName").ToString

                aReturnArrayList.Add(aLocation)
            Next

            ds.Dispose()

        Catch ex As Exception
            ' The reader is closed here as well because an exception from ReadXml skips the close
            ' on the normal path; the DataSet is not disposed on this path.
            xmlreader.Close()
            MessageBox.Show("Location list XML reader failed." & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Reads a parameter list XML file into aRetunrArrayList, one clsParameter per Parameter row
    ''' with its CAS number, alternate names and alternate CAS numbers. It uses the same sentinel,
    ''' file checks, messages and [-#n] marker layout as FindAllLocationsFromLib.
    ''' </summary>
    Private Sub FindAllParametersFromLib(ByVal strGivenGroupPath As String, ByRef aRetunrArrayList As ArrayList, ByVal blnGivenShowErrMsg As Boolean)
        If strGivenGroupPath = "Empty, error!" Then Exit Sub

        If Not File.Exists(strGivenGroupPath) Then
            If blnGivenShowErrMsg = True Then
                MessageBox.Show("Parameter list template path is invalid." & vbCrLf & strGivenGroupPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            InsertMessage("Parameter list template path is invalid." & strGivenGroupPath, True)
            Exit Sub
        End If

        Dim xmlreader As XmlTextReader = New XmlTextReader(strGivenGroupPath)
        xmlreader.XmlResolver = Nothing
        Dim ds As DataSet = New DataSet
        Dim drRow As DataRow
        Dim dtTable As DataTable = New DataTable
        Dim intTotalAltNames As Integer
        Dim strParameterName As String
        Dim aParameter As clsParameter
        Dim strArrayOfAltCasNumsFromXML() As String = Nothing
        Dim strArrayOfAltNamesFromXML() As String = Nothing
        Dim intCount As Integer
        Dim intRowIndex As Integer

        Dim strAltNamesIndicator As String
        Dim strNextAltNamesIndicator As String
        Dim strAllAlternateLocationName As String

        Try
            ' The list box is emptied before parsing and not refilled here, so it stays empty even
            ' when the file turns out to be invalid.
            lstParameterFromLib.Items.Clear()
            ds.Clear()
            aRetunrArrayList.Clear()
            ds.ReadXml(xmlreader)

            dtTable = ds.Tables("Parameter")
            xmlreader.Close()
            intTotalAltNames = 0

            If dtTable Is Nothing = True Then
                If blnGivenShowErrMsg = True Then
                    MessageBox.Show("Parameter list is invalid." & vbCrLf & strGivenGroupPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                InsertMessage("Parameter list is invalid." & strGivenGroupPath, True)
                Exit Sub
            End If

            If dtTable.Rows.Count < 1 Then
                If blnGivenShowErrMsg = True Then
                    MessageBox.Show("Parameter list is empty." & vbCrLf & strGivenGroupPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                InsertMessage("Parameter list is empty." & strGivenGroupPath, True)
                Exit Sub
            End If

            Dim strCASNum As String

            For intRowIndex = 0 To dtTable.Rows.Count - 1
                drRow = dtTable.Rows(intRowIndex)
                strParameterName = drRow.Item("ParameterName").ToString
                strCASNum = drRow.Item("CasNum").ToString
                ' Both arrays are reset on every row, so a parameter without alternates gets
                ' Nothing rather than the previous row's arrays.
                strArrayOfAltNamesFromXML = Nothing
                strArrayOfAltCasNumsFromXML = Nothing

                If Len(drRow.Item("AltNamesTotal").ToString) <> 0 Then
                    intTotalAltNames = drRow.Item("AltNamesTotal").ToString

                    ' A total of 0 gives Nothing, the same result as an empty total field.
                    If intTotalAltNames = 0 Then
                        strArrayOfAltNamesFromXML = Nothing

                    Else
                        strAllAlternateLocationName = drRow.Item("AltNames").ToString

                        If intTotalAltNames >= 1 Then

                            ReDim strArrayOfAltNamesFromXML(0 To intTotalAltNames - 1)

                            For intCount = 0 To intTotalAltNames - 1

                                strAltNamesIndicator = "[-#" & intCount & "]"

                                strNextAltNamesIndicator = "[-#" & intCount + 1 & "]"

                                strArrayOfAltNamesFromXML(intCount) = Mid(strAllAlternateLocationName, InStr(strAllAlternateLocationName, strAltNamesIndicator, CompareMethod.Text) + Len(strAltNamesIndicator), (InStr(strAllAlternateLocationName, strNextAltNamesIndicator, CompareMethod.Text) - (InStr(strAllAlternateLocationName, strAltNamesIndicator, CompareMethod.Text) + Len(strAltNamesIndicator))))

                            Next

                        End If

                    End If
                End If

                If Len(drRow.Item("AltCasNumsTotal").ToString) <> 0 Then
                    ' AltCasNums uses the same marker layout as AltNames; for example, a total of
                    ' 1 and "[-#0]C1[-#1]" give one alternate CAS number, C1.
                    intTotalAltNames = drRow.Item("AltCasNumsTotal").ToString

                    If intTotalAltNames = 0 Then
                        strArrayOfAltCasNumsFromXML = Nothing

                    Else
                        strAllAlternateLocationName = drRow.Item("AltCasNums").ToString

                        If intTotalAltNames >= 1 Then

                            ReDim strArrayOfAltCasNumsFromXML(0 To intTotalAltNames - 1)

                            For intCount = 0 To intTotalAltNames - 1

                                strAltNamesIndicator = "[-#" & intCount & "]"

                                strNextAltNamesIndicator = "[-#" & intCount + 1 & "]"

                                strArrayOfAltCasNumsFromXML(intCount) = Mid(strAllAlternateLocationName, InStr(strAllAlternateLocationName, strAltNamesIndicator, CompareMethod.Text) + Len(strAltNamesIndicator), (InStr(strAllAlternateLocationName, strNextAltNamesIndicator, CompareMethod.Text) - (InStr(strAllAlternateLocationName, strAltNamesIndicator, CompareMethod.Text) + Len(strAltNamesIndicator))))

                            Next

                        End If

                    End If

                End If

                ' Either array may be Nothing when that kind of alternate is absent, and both are
                ' passed as they are to the five-argument constructor.
                aParameter = New clsParameter(strParameterName, strCASNum, strArrayOfAltNamesFromXML, strArrayOfAltCasNumsFromXML, False)

                aRetunrArrayList.Add(aParameter)
            Next

            ds.Dispose()

        Catch ex As Exception
            xmlreader.Close()
            MessageBox.Show("Parameter list XML reader failed." & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

End Class
