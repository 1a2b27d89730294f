' Keeps location group lists that are stored as XML files with a "Location" table, and moves them
' to and from an Access database's tblLocation and tblAlias tables or renders them as HTML pages.
' The XML update and insert functions read the whole file into a DataSet, change rows matched by
' LocationName ignoring case, and rewrite the entire file. Alternate names are packed into one
' AltNames string with "[-#n]" markers in the XML, but are stored as separate tblAlias rows with
' AliasType "Location" in Access. Most failures show a message box and return False; the XML
' functions also report status text through a ByRef message.
Imports System.Xml
Imports System.Data.OleDb
Imports System.IO
Imports System.Math
Imports EltaTix.EpiSystem

Imports EltaTix.modVersionOnLine

Namespace EPIPHINY
Partial Module modGroup

    ''' <summary>
    ''' Replaces the name, alternate names, coordinates and description of every row whose
    ''' LocationName matches the original location's name ignoring case, then writes the whole
    ''' DataSet back to the same file; returns True only if at least one row matched.
    ''' </summary>
    Public Function UpdateLocationInList(ByVal strGivenPath As String, ByVal objGivenOriginalLocation As EltaTix.clsLocation, ByVal objGivenNewLocation As EltaTix.clsLocation, ByRef strReturnMsg As String) As Boolean
        '20101111 copied from InsertNewLocationToGroupList
        If strGivenPath Is Nothing OrElse File.Exists(strGivenPath) = False Then GoTo InvalidInput
        If objGivenOriginalLocation Is Nothing Then GoTo InvalidInput
        Dim xmr As XmlTextReader = Nothing
        Try
            xmr = New XmlTextReader(strGivenPath)
            ' Clearing the resolver stops the reader from fetching external resources such as DTDs
            ' referenced by the file.
            xmr.XmlResolver = Nothing
            Dim ds As New DataSet
            Dim dt As New DataTable

            ds.Clear()
            ds.ReadXml(xmr)
            ' The table is looked up by element name, so a file without Location elements yields
            ' Nothing here and is reported as a format error.
            dt = ds.Tables("Location")
            ' The reader must be closed before the same path is rewritten by WriteXml below,
            ' otherwise the file would still be held open.
            xmr.Close()
            If dt Is Nothing Then
                MessageBox.Show("Format error." & vbCrLf & strGivenPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                strReturnMsg = "Format error."
                Return False
            End If
            Dim blnFound As Boolean
            Dim strOriginalLCNameL As String
            strOriginalLCNameL = objGivenOriginalLocation.LocationName.ToLower
            blnFound = False
            ' The loop does not stop at the first match, so duplicate names differing only in case
            ' are all overwritten with the new values.
            For i As Integer = dt.Rows.Count - 1 To 0 Step -1
                Dim row As DataRow
                row = dt.Rows(i)
                ' Both sides are lowercased, so "Oak Hill" matches "oak hill".
                If row("LocationName").ToLower = strOriginalLCNameL Then
                    blnFound = True
                    row("LocationName") = objGivenNewLocation.LocationName
                    Dim j As Integer
                    Dim strAltNames As String
                    Dim strTemp As String
                    strAltNames = ""
                    strTemp = ""
                    Dim iTempTotal As Integer
                    ' The new location's count drives the marker encoding; a count of 0 leaves
                    ' AltNames as an empty string.
                    iTempTotal = objGivenNewLocation.AltNamesTotal
                    If iTempTotal > 0 Then
                        For j = 0 To iTempTotal - 1
                            ' Each alternate name is preceded by its index marker and a closing
                            ' marker carries the count, e.g. names "A" and "B" give
                            ' "[-#0]A[-#1]B[-#2]".
                            strAltNames = strAltNames & "[-#" & j & "]" & objGivenNewLocation.AltNames(j)
                        Next
                        strAltNames = strAltNames & "[-#" & iTempTotal & "]"
                    End If
                    row("AltNames") = strAltNames
                    ' The count is stored next to the packed string so a reader knows how many
                    ' markers to expect.
                    row("AltNamesTotal") = iTempTotal
                    '20090325
                    row("LocationCoordinatesName") = objGivenNewLocation.LocationCoordinatesName.ToString
                    row("LocationDescription") = objGivenNewLocation.LocationDescription.ToString
                    row("LocationEast") = objGivenNewLocation.LocationEast
                    row("LocationNorth") = objGivenNewLocation.LocationNorth

                End If
            Next

            ' The file is rewritten even when no row matched, in which case its content is
            ' unchanged; the AcceptChanges calls after it only reset in-memory row states and do
            ' not affect the file.
            ds.WriteXml(strGivenPath)
            dt.AcceptChanges()
            ds.AcceptChanges()
            ds.Dispose()
            ' The match flag, not the write, decides the return value, so a successful write with
            ' no match still returns False with a not-found message.
            If blnFound = True Then
                strReturnMsg = "Location is updated successfully."
                Return True
            Else
                strReturnMsg = "Location (" & objGivenOriginalLocation.LocationName & ") is not found in group: " & strGivenPath
                Return False
            End If
        Catch ex As Exception
            If xmr IsNot Nothing Then xmr.Close()
            ' Err.Description and Err.Number reflect the caught exception; this handler leaves
            ' strReturnMsg as the caller passed it.
            MessageBox.Show("Error @ [Function_UpdateLocationInList]" & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try
' Reached only through the GoTo guards above, since every path inside the Try returns.
InvalidInput:
        strReturnMsg = "Invalid input."
        Return False
    End Function
    ''' <summary>
    ''' Appends a new Location row to the group file unless a row with the same name ignoring case
    ''' already exists, then rewrites the whole file; the location must have a non-empty name.
    ''' </summary>
    Public Function InsertNewLocationToGroupList(ByVal strGivenPath As String, ByVal objGivenNewLocation As EltaTix.clsLocation, ByRef strReturnMsg As String) As Boolean
        If strGivenPath Is Nothing OrElse File.Exists(strGivenPath) = False Then GoTo InvalidInput
        If objGivenNewLocation Is Nothing OrElse Len(objGivenNewLocation.LocationName) = 0 Then GoTo InvalidInput
        Dim xmr As XmlTextReader = Nothing
        Try
            xmr = New XmlTextReader(strGivenPath)
            xmr.XmlResolver = Nothing
            Dim ds As New DataSet
            Dim dt As New DataTable

            ds.Clear()
            ds.ReadXml(xmr)
            dt = ds.Tables("Location")
            xmr.Close()
            If dt Is Nothing Then
                MessageBox.Show("Format error." & vbCrLf & strGivenPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                strReturnMsg = "Format error"
                Return False
            End If
            Dim blnFound As Boolean
            Dim strNewLCNameL As String
            strNewLCNameL = objGivenNewLocation.LocationName.ToLower
            ' The flag is inverted here: True means no duplicate has been seen yet, and a match
            ' sets it to False.
            blnFound = True
            For i As Integer = dt.Rows.Count - 1 To 0 Step -1
                Dim row As DataRow
                row = dt.Rows(i)
                If row("LocationName").ToLower = strNewLCNameL Then
                    blnFound = False
                    ' One duplicate is enough to refuse the insert, so the scan stops at the first
                    ' match.
                    Exit For
                End If
            Next
            If blnFound = False Then
                strReturnMsg = "Location already exist in group " & strGivenPath
                Return False
            End If

            Dim strAltNames As String, strTemp As String
            Dim j As Integer
            strAltNames = ""
            strTemp = ""
            ' Uses the same "[-#n]" packing as UpdateLocationInList, e.g. one alternate name "X"
            ' gives "[-#0]X[-#1]".
            If objGivenNewLocation.AltNamesTotal > 0 Then
                For j = 0 To objGivenNewLocation.AltNamesTotal - 1
                    strAltNames = strAltNames & "[-#" & j & "]" & objGivenNewLocation.AltNames(j)
                Next
                strAltNames = strAltNames & "[-#" & objGivenNewLocation.AltNamesTotal & "]"
            End If

            Dim drow As DataRow
            drow = dt.NewRow()
            drow("LocationName") = objGivenNewLocation.LocationName
            drow("LocationDescription") = objGivenNewLocation.LocationDescription.ToString
            drow("LocationCoordinatesName") = objGivenNewLocation.LocationCoordinatesName.ToString
            ' Coordinates are converted to text before being stored.
            drow("LocationEast") = objGivenNewLocation.LocationEast.ToString
            drow("LocationNorth") = objGivenNewLocation.LocationNorth.ToString
            drow("AltNames") = strAltNames
            drow("AltNamesTotal") = objGivenNewLocation.AltNamesTotal
            ' The row is appended at the end, so the file keeps insertion order rather than name
            ' order.
            dt.Rows.Add(drow)

            ds.WriteXml(strGivenPath)
            dt.AcceptChanges()
            ds.AcceptChanges()

            ds.Dispose()
            strReturnMsg = "New location is added successfully."
            Return True

        Catch ex As Exception
            If xmr IsNot Nothing Then xmr.Close()
            MessageBox.Show("Error @ [Function_InsertNewLocationToGroupList]" & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' Unlike the update function, this handler also returns the error text to the caller.
            strReturnMsg = Err.Description
            Return False
        End Try
InvalidInput:
        strReturnMsg = "Invalid input"
        Return False
    End Function
    ''' <summary>
    ''' Replaces the database at the given path with a fresh copy of the library template, then
    ''' inserts one tblLocation row per location and one tblAlias row per alternate name; every list
    ''' item is treated as a clsLocation, and any failure shows a message and returns False.
    ''' </summary>
    Public Function ExportLocationToAccessTable(ByVal aGivenArrayList As ArrayList, ByVal strGivenDBPath As String) As Boolean
        Try
            ' The template copy runs first so the inserts go into a new file rather than appending
            ' to an existing one.
            If MakeCopyFromLatestTemplate_LibraryMDB(strGivenDBPath) = False Then Return False
            Dim strDBPath As String
            ' The shared connection-string object keeps this path after the function returns, so
            ' later users of g_objConnString see it too.
            g_objConnString.ConnectionFilePath = strGivenDBPath
            strDBPath = g_objConnString.ConnectionString
            Dim dbCon As New OleDbConnection(strDBPath)
            Dim dbcb As New OleDbCommandBuilder
            Dim dbcb_alias As New OleDbCommandBuilder
            Dim dbda As New OleDbDataAdapter
            Dim dbda_alias As New OleDbDataAdapter
            Dim ds As New DataSet
            Dim ds_alias As New DataSet
            Dim strSQL_Location As String
            Dim strSQL_Alias As String
            strSQL_Location = "SELECT * FROM tblLocation"
            strSQL_Alias = "SELECT * FROM tblAlias"
            dbda.SelectCommand = New OleDbCommand(strSQL_Location, dbCon)
            dbda_alias.SelectCommand = New OleDbCommand(strSQL_Alias, dbCon)
            ' The builders generate the commands that Update uses; since only new rows are added
            ' here, only their INSERT commands are needed.
            dbcb = New OleDbCommandBuilder(dbda)
            dbcb_alias = New OleDbCommandBuilder(dbda_alias)
            ds.Clear()
            ds_alias.Clear()
            ' Fill opens and closes the connection itself, so no explicit Open or Close is needed.
            dbda.Fill(ds, "Location")
            dbda_alias.Fill(ds_alias, "LocationAlias")
            Dim i, j As Integer
            Dim objCurrent As EltaTix.clsLocation
            Dim drow, drow_alias As DataRow
            For i = 0 To aGivenArrayList.Count - 1
                objCurrent = aGivenArrayList.Item(i)
                drow = ds.Tables("Location").NewRow()
                drow("LocationName") = objCurrent.LocationName
                drow("LocationDescription") = objCurrent.LocationDescription
                drow("LocationCoordinatesName") = objCurrent.LocationCoordinatesName
                drow("LocationEast") = objCurrent.LocationEast
                drow("LocationNorth") = objCurrent.LocationNorth
                If objCurrent.AltNamesTotal > 0 Then
                    ' A location with alternate names "OH" and "Oakhill" gets two alias rows, both
                    ' with StandardName set to the location's name.
                    For j = 0 To objCurrent.AltNamesTotal - 1
                        drow_alias = ds_alias.Tables("LocationAlias").NewRow()
                        drow_alias("StandardName") = objCurrent.LocationName
                        drow_alias("OtherName") = objCurrent.AltNames(j)
                        drow_alias("AliasType") = "Location"
                        ds_alias.Tables("LocationAlias").Rows.Add(drow_alias)
                    Next
                    drow("AltNamesTotal") = objCurrent.AltNamesTotal
                Else
                    drow("AltNamesTotal") = 0
                End If

                ds.Tables("Location").Rows.Add(drow)
            Next

            ' The two tables are pushed in separate Update calls, locations first and then
            ' aliases.
            dbda.Update(ds.Tables("Location"))
            dbda_alias.Update(ds_alias.Tables("LocationAlias"))
            Return True

        Catch ex As Exception
            MessageBox.Show("Error @ [Function_ExportToAccessTable]" & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Rebuilds a list of clsLocation objects from tblLocation sorted by name, then attaches
    ''' alternate names from tblAlias rows of type "Location" by matching StandardName to
    ''' LocationName ignoring case; aReturnArrayList must already exist because it is cleared and
    ''' refilled.
    ''' </summary>
    Public Function OpenAccessTableToCreateLocationGroup(ByVal strGivenDBpath As String, ByRef aReturnArrayList As ArrayList) As Boolean
        Dim strDBPath_Product As String
        g_objConnString.ConnectionFilePath = strGivenDBpath
        strDBPath_Product = g_objConnString.ConnectionString
        Dim dbCon_Product As New OleDbConnection(strDBPath_Product)
        Dim dbcb_Product As New OleDbCommandBuilder
        'used to query the RecordSourse
        Dim dbcb_ProductAlias As New OleDbCommandBuilder
        Dim dbda_Product As New OleDbDataAdapter
        Dim dbda_ProductAlias As New OleDbDataAdapter
        Dim ds_Product As New DataSet
        Dim ds_ProductAlias As New DataSet
        Try
            Dim strSQL_Product As String
            strSQL_Product = "SELECT * FROM tblLocation ORDER BY tblLocation.LocationName"
            dbda_Product.SelectCommand = New OleDbCommand(strSQL_Product, dbCon_Product)
            dbcb_Product = New OleDbCommandBuilder(dbda_Product)
            ds_Product.Clear()
            dbda_Product.Fill(ds_Product, "Location")
            ' An empty table returns False before Clear, so the caller's list keeps its previous
            ' contents.
            If ds_Product.Tables("Location").Rows.Count = 0 Then
                MessageBox.Show("Could not read needed library item from Access table as the table is empty.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            aReturnArrayList.Clear()
            Dim objNewLocation As EltaTix.clsLocation
            Dim drow_Product As DataRow
            Dim i, j As Integer
            For i = 0 To ds_Product.Tables("Location").Rows.Count - 1
                drow_Product = ds_Product.Tables("Location").Rows.Item(i)
                ' Rows without a name are skipped entirely, including their coordinates and
                ' description.
                If drow_Product.Item("LocationName") Is DBNull.Value Then   '20090911
                    Continue For
                Else
                    objNewLocation = New EltaTix.clsLocation
                    objNewLocation.LocationName = drow_Product("LocationName")
                End If

                ' Null columns are left at the clsLocation defaults instead of being assigned.
                If drow_Product("LocationEast") Is DBNull.Value = False Then objNewLocation.LocationEast = drow_Product("LocationEast")
                If drow_Product("LocationNorth") Is DBNull.Value = False Then objNewLocation.LocationNorth = drow_Product("LocationNorth")
                If drow_Product("LocationCoordinatesName") Is DBNull.Value = False Then objNewLocation.LocationCoordinatesName = drow_Product("LocationCoordinatesName")
                If drow_Product("LocationDescription") Is DBNull.Value = False Then objNewLocation.LocationDescription = drow_Product("LocationDescription")
                aReturnArrayList.Add(objNewLocation)
            Next i
            Dim strSQL_ProductAlias As String
            ' Aliases are sorted by StandardName so the matching loop below can resume from the
            ' last matched location instead of rescanning from the start.
            strSQL_ProductAlias = "SELECT * FROM tblAlias Where (tblAlias.AliasType = 'Location') ORDER BY tblAlias.StandardName, tblAlias.OtherName "
            dbda_ProductAlias.SelectCommand = New OleDbCommand(strSQL_ProductAlias, dbCon_Product)
            dbcb_ProductAlias = New OleDbCommandBuilder(dbda_ProductAlias)
            ds_ProductAlias.Clear()
            dbda_ProductAlias.Fill(ds_ProductAlias, "LocationAlias")
            ' No alias rows is not an error; the locations are returned without alternate names.
            If ds_ProductAlias.Tables("LocationAlias").Rows.Count = 0 Then
            Else
                Dim drow_ProductAlias As DataRow
                Dim strCurrentLocation As String
                Dim strAlias As String
                Dim iStartFrom As Integer
                iStartFrom = 0
                For i = 0 To ds_ProductAlias.Tables("LocationAlias").Rows.Count - 1
                    drow_ProductAlias = ds_ProductAlias.Tables("LocationAlias").Rows.Item(i)
                    ' Repeats the SQL filter on AliasType, comparing in upper case.
                    If drow_ProductAlias("AliasType").ToString.ToUpper = "Location".ToUpper Then
                        strCurrentLocation = drow_ProductAlias("StandardName")
                        strAlias = drow_ProductAlias("OtherName")
                        '20090911
                        Try
                            ' The search begins at the last matched index, e.g. with locations
                            ' [Alpha, Beta, Gamma], an alias for Beta found at index 1 makes the
                            ' next search start at 1; this depends on both queries sorting names
                            ' in the same order, and an alias whose location lies before
                            ' iStartFrom, or has no location at all, is not attached.
                            For j = iStartFrom To aReturnArrayList.Count - 1
                                If strCurrentLocation.ToUpper = aReturnArrayList.Item(j).LocationName.ToString.ToUpper Then
                                    iStartFrom = j
                                    ' The item is an untyped ArrayList entry, so this call is
                                    ' resolved at run time; any error while matching one alias is
                                    ' ignored by the surrounding Try and the next alias row is
                                    ' processed.
                                    aReturnArrayList.Item(j).AddAliasLocationName(strAlias)
                                    Exit For
                                End If
                            Next j
                        Catch ex As Exception
                        End Try
                    End If
                Next i
            End If  '20090911

            Return True
        Catch ex As Exception
            MessageBox.Show("Could not import library from Access table" & vbCrLf & Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Loads the group's list from GroupListPath and compares the given location with every entry
    ''' through LocationPossibleEqualsCheck, collecting each match's relation text joined by line
    ''' breaks; returns True if any entry matched.
    ''' </summary>
    Public Function LocationGroupContainsLocation(ByVal objGivenGroup As EltaTix.clsGeneralGroup, ByVal objGivenLocation As EltaTix.clsLocation, ByRef strReturnRelation As String) As Boolean

        Try
            Dim aGivenList As New ArrayList
            ' A failed load returns False just like no match, and strReturnRelation is left as the
            ' caller passed it.
            If Not ReadLocationGroupAndPopulateArrayList(objGivenGroup.GroupListPath, aGivenList) Then Return False
            Dim blnFound As Boolean
            blnFound = False
            Dim strRelation As String
            strRelation = ""
            strReturnRelation = ""
            For i As Integer = 0 To aGivenList.Count - 1
                ' Reset per entry so text from an earlier comparison is not appended again when a
                ' later one matches.
                strRelation = ""
                If objGivenLocation.LocationPossibleEqualsCheck(aGivenList(i), False, strRelation) Then
                    If Len(strReturnRelation) = 0 Then
                        strReturnRelation = strRelation
                    Else
                        strReturnRelation = strReturnRelation & vbCrLf & strRelation
                    End If
                    blnFound = True
                End If
            Next
            Return blnFound
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Renders a group XML file to HTML through an XSLT stylesheet and, when any location has
    ''' alternate names, writes a second "_alias.html" table listing every alias, optionally
    ''' followed by the group's settings.
    ''' </summary>
    Public Function ConvertLocationGroupXMLtoHTML( _
    ByVal strGivenLocationGroupListPath As String, ByVal strGivenResolverFilePath As String, _
    ByRef strReturnSingleListFilePath As String, ByRef blnReturnwithAlias As Boolean, ByRef strReturnAliasListFilePath As String, _
    Optional ByVal aGivenLocationGroupList As System.Collections.ArrayList = Nothing, Optional ByVal objGivenGroupInfo As EltaTix.clsGeneralGroup = Nothing) As Boolean
        Try
            Dim xslt As New System.Xml.Xsl.XslCompiledTransform()
            Dim fHtml As StreamWriter
            Dim i As Integer

            ' An empty output path defaults to the XML's folder and base name, e.g. C:\g\Towns.xml
            ' gives C:\g\Towns.html.
            If Len(strReturnSingleListFilePath) = 0 Then
                strReturnSingleListFilePath = Path.GetDirectoryName(strGivenLocationGroupListPath) & "\" & Path.GetFileNameWithoutExtension(strGivenLocationGroupListPath) & ".html"
            End If
            ' Without a given stylesheet the bundled Location.xslt is used, and the function fails
            ' if that template cannot be checked or downloaded.
            If Len(strGivenResolverFilePath) = 0 Then
                strGivenResolverFilePath = g_strApplPath & "\Templates\Location.xslt"    '20070815 new templates
                If CheckAndDownloadLatestTemplate_XSLT(strGivenResolverFilePath) = False Then Return False
            End If

            xslt.Load(strGivenResolverFilePath)
            xslt.Transform(strGivenLocationGroupListPath, strReturnSingleListFilePath)

            '20101111 new alias file
            blnReturnwithAlias = False
            ' A list passed in is used as is, even if it differs from the file; otherwise the list
            ' is read from the same XML file.
            If aGivenLocationGroupList Is Nothing Then
                If ReadLocationGroupAndPopulateArrayList(strGivenLocationGroupListPath, aGivenLocationGroupList) = False Then
                    blnReturnwithAlias = False
                    Return False
                End If
            End If
            Dim blnIncludeAddInfo As Boolean

            blnIncludeAddInfo = True
            ' Group details are appended to the alias page only when group info is supplied.
            If objGivenGroupInfo Is Nothing Then blnIncludeAddInfo = False

            ' Any single location with alternate names is enough to produce the alias page.
            For i = 0 To aGivenLocationGroupList.Count - 1
                If aGivenLocationGroupList(i).AltNamesTotal > 0 Then
                    blnReturnwithAlias = True
                    Exit For
                End If
            Next

            If blnReturnwithAlias Then

                ' The alias page sits next to the XML, e.g. C:\g\Towns.xml gives
                ' C:\g\Towns_alias.html; when no aliases exist this path is left unchanged.
                strReturnAliasListFilePath = Path.GetDirectoryName(strGivenLocationGroupListPath) & "\" & Path.GetFileNameWithoutExtension(strGivenLocationGroupListPath) & "_alias.html"

                Dim strNewCONTENT As String
                Dim strHeader, strFooter As String
                strHeader = MakeHtmlFileHeader("Location Alias Table View")
                strFooter = MakeHtmlFileFooter()
                Dim strTableHeader As String
                strTableHeader = "    <TABLE Border='1' RULES='ALL' FRAME='BOX'>" & vbCrLf & _
                    "      <TR>" & vbCrLf & "        <THEAD>" & vbCrLf & "          <TH>Standard Name</TH>" & vbCrLf & _
                "          <TH>Other Name</TH>" & vbCrLf & "          <TH>Alias Type</TH>" & vbCrLf & "        </THEAD>" & vbCrLf & "      </TR>"
                Dim strTableFooter As String
                strTableFooter = "</TABLE>"
                strNewCONTENT = ""
                Dim strAddInfo As String
                strAddInfo = ""
                For i = 0 To aGivenLocationGroupList.Count - 1
                    If aGivenLocationGroupList(i).AltNamesTotal > 0 Then
                        For j As Integer = 0 To aGivenLocationGroupList(i).AltNamesTotal - 1
                            ' One table row per alternate name, e.g. "Oak Hill" with "OH" and
                            ' "Oakhill" yields two rows with type Location.
                            strNewCONTENT = strNewCONTENT & vbCrLf & "<TR><TD>" & aGivenLocationGroupList(i).LocationName.ToString _
                    & "</TD><TD>" & aGivenLocationGroupList(i).AltNames(j).ToString & "</TD><TD>Location</TD></TR>"
                        Next
                    End If
                Next

                ' Any previous alias page is removed before the new one is created.
                If System.IO.File.Exists(strReturnAliasListFilePath) = True Then
                    System.IO.File.Delete(strReturnAliasListFilePath)
                End If

                fHtml = System.IO.File.CreateText(strReturnAliasListFilePath)
                fHtml.WriteLine(strHeader)
                fHtml.WriteLine(strTableHeader)
                fHtml.WriteLine(strNewCONTENT)
                fHtml.WriteLine(strTableFooter)
                If blnIncludeAddInfo Then
                    strAddInfo = " <p>&nbsp;</p>" & vbCrLf & _
          "    <p>" & vbCrLf & "Parameter Group File: " & objGivenGroupInfo.GroupListPath & "<br />" & vbCrLf & _
          "Original Dataset Path: " & objGivenGroupInfo.DataSetPath & "<br />" & vbCrLf & _
          "Group As Library: " & objGivenGroupInfo.GroupListAsLibrary.ToString & "<br />" & vbCrLf & _
          "Group As Default: " & objGivenGroupInfo.GroupListAsDefault.ToString & "<br />" & vbCrLf & _
          "Group As Shared: " & objGivenGroupInfo.GroupListAsShared.ToString & "<br />" & vbCrLf & _
          "Group As Calibrated: " & objGivenGroupInfo.GroupListCalibrated.ToString & "<br />" & vbCrLf & _
          " <p>&nbsp;</p>"
                    fHtml.WriteLine(strAddInfo)
                End If
                fHtml.WriteLine(strFooter)
                ' Closing flushes the writer; the header, table and footer are written in that
                ' order to form one page.
                fHtml.Close()
            End If

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Copies the SampleDate XML template from the application's Templates folder to the
    ''' destination, overwriting it; if the template is missing, a download dialog is shown first
    ''' and the function fails unless that download reports success.
    ''' </summary>
    Public Function MakeCopyFromTemplate_SampleDate(ByVal strGivenDestinationPath As String) As Boolean
        Try
            Dim strTemplateXML As String
            strTemplateXML = g_strApplPath & "\Templates\MetaSampleDate.xml"
            If File.Exists(strTemplateXML) = False Then
                MessageBox.Show("XML template for SampleDate is missing, " & vbCrLf & _
                strTemplateXML & vbCrLf & "will download it.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                '20080123 possibly missing some template xml file
                Dim objFDL As New EltaTix.frmDownload
                Dim objDIndex As New EltaTix.clsDownloadItem
                ' The item is set up from the template's local path so the dialog knows which file
                ' to fetch.
                objDIndex.SetValuesByLocalPath(strTemplateXML, "")
                objFDL.UserSelectedDownloadItem = objDIndex
                objFDL.StatusMessage = "SampleDate template (xml file) is missing, please download it from our web site."
                objFDL.UserURL = gObviroConst.WebUrl_ObviroWebSite
                ' The dialog is modal, so the copy below waits until the user finishes or cancels
                ' the download.
                objFDL.ShowDialog()
                If objFDL.SuccessfullyDone = False Then
                    MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End If
            ' Overwrite is True, so an existing destination file is replaced; if the template
            ' still does not exist the copy throws and the handler returns False.
            File.Copy(strTemplateXML, strGivenDestinationPath, True)

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
End Module
End Namespace
