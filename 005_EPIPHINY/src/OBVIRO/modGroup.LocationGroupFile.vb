' Reads, writes and checks XML files that hold a group of locations as rows of a "Location" table,
' and works out which location group file the current project should use. The two template-copy
' functions put a fresh template at a destination, offering a download dialog when the template is
' missing. SaveLocationGroupSingle relies on that copy for the table's columns, replaces all rows
' from a list of location objects, and then updates the file's general info block.
' ReadLocationGroupAndPopulateArrayList reverses the save, decoding the tagged alternative-name
' string back into aliases. The path functions read "LocationListMeta" rows from
' MyProject.MetaLocationTemplate and fall back to the default all-group template of the current
' database; most failures are shown in a message box and returned as False rather than thrown.
Option Explicit On

Imports System.Globalization.CultureInfo
Imports System.Runtime.InteropServices
Imports System
Imports System.IO
Imports System.Xml
Imports System.Collections
Imports System.Configuration.Install
Imports System.Data
Imports System.Data.OleDb
Imports microsoft.win32
Imports System.Security.Cryptography
Imports System.Windows.Forms
Imports EltaTix

Namespace EPIPHINY
Partial Module modGroup

#Region "Group - Location (Sr.)"

    ''' <summary>
    ''' Copies MetaLocation.xml from the Templates folder under g_strApplPath to the given path.
    ''' When the template is missing, a download dialog is opened for that exact local path, and the
    ''' function continues only if the dialog reports SuccessfullyDone. The file's existence is not
    ''' checked again after the download, so a file that is still missing makes File.Copy throw,
    ''' which the Catch turns into False.
    ''' </summary>
    Public Function MakeCopyFromLatestTemplate_LocationGroupMeta(strGivenDestinationPath As String) As Boolean
        Try
            Dim strPath As String = g_strApplPath & "\Templates\MetaLocation.xml"

            If File.Exists(strPath) = False Then
                MessageBox.Show("XML template for LocationGroup is missing, " & vbNewLine &
                                (strPath) & vbNewLine & "will download it.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                Dim myfrmDownload As New EltaTix.frmDownload
                Dim itmDownload As New EltaTix.clsDownloadItem
                itmDownload.SetValuesByLocalPath(strPath, "")
                myfrmDownload.UserSelectedDownloadItem = itmDownload
                myfrmDownload.StatusMessage = "LocationGroup template (xml file) is missing, please download it from our web site."
                myfrmDownload.UserURL = modVersionOnLine.gObviroConst.WebUrl_ObviroWebSite

                myfrmDownload.ShowDialog()

                If myfrmDownload.SuccessfullyDone = False Then
                    MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End If

            ' Overwrite is True, so any file already at the destination is replaced; a locked or
            ' missing file ends in the Catch below.
            System.IO.File.Copy(strPath, strGivenDestinationPath, True)

            Return True
        Catch ex As Exception
            ' Err.Description and Err.Number are filled from the caught exception by the Visual
            ' Basic runtime, so they describe ex.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same flow as the meta copy above, but for Location.xml, the single-group template that
    ''' SaveLocationGroupSingle copies when it needs a fresh file.
    ''' </summary>
    Public Function MakeCopyFromTemplate_LocationGroupSingle(strGivenDestinationPath As String) As Boolean
        Try
            Dim strPath As String = g_strApplPath & "\Templates\Location.xml"

            If File.Exists(strPath) = False Then
                MessageBox.Show("XML template for Location is missing, " & vbNewLine &
                                (strPath) & vbNewLine & "will download it.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                Dim myfrmDownload As New EltaTix.frmDownload
                Dim itmDownload As New EltaTix.clsDownloadItem
                itmDownload.SetValuesByLocalPath(strPath, "")
                myfrmDownload.UserSelectedDownloadItem = itmDownload
                myfrmDownload.StatusMessage = "Location template (xml file) is missing, please download it from our web site."
                myfrmDownload.UserURL = modVersionOnLine.gObviroConst.WebUrl_ObviroWebSite

                myfrmDownload.ShowDialog()

                If myfrmDownload.SuccessfullyDone = False Then
                    MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End If

            System.IO.File.Copy(strPath, strGivenDestinationPath, True)

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' The destination file supplies the table layout: ReadXml infers the "Location" columns from
    ''' the file, and each row below sets LocationName, AltNames, AltNamesTotal, LocationEast,
    ''' LocationNorth, LocationCoordinatesName and LocationDescription. A file without any of those
    ''' columns makes the assignment throw, and the function returns False.
    ''' </summary>
    Public Function SaveLocationGroupSingle(aGivenArrayListSavedLocationInfo As ArrayList, _
                                    blnUsingEmptyTemplate As Boolean, _
                                   strGivenDestinationPath As String, _
                                   objGivenGroup As clsGeneralGroup, _
                                   Optional blnGivenCollectionCanBeEmpty As Boolean = False) As Boolean


        ' A fresh template is copied only when asked for or when no file exists yet; otherwise the
        ' existing file is reused, and its rows are still replaced at the clear below.
        If blnUsingEmptyTemplate Or (Not System.IO.File.Exists(strGivenDestinationPath)) Then
            If MakeCopyFromTemplate_LocationGroupSingle(strGivenDestinationPath) = False Then
                Return False
            End If
        End If


        'copy latest template to new path directory
        'open new file as DataTable
        'put ArraryList into DataTable
        'save the file


        If aGivenArrayListSavedLocationInfo.Count = 0 Then
            ' The warning is shown even when an empty group is allowed. In that case one blank
            ' clsLocation is added to the caller's own list, so the caller sees one more element,
            ' and the written table has a row.
            MessageBox.Show("Location Group is empty." & vbNewLine & vbNewLine & strGivenDestinationPath, g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            If blnGivenCollectionCanBeEmpty Then
                Dim objLocation As New EltaTix.clsLocation
                aGivenArrayListSavedLocationInfo.Add(objLocation)
            Else
                Return False
            End If
        End If

        ' The reader is created before the Try, so a bad path throws out of this function instead
        ' of reaching the Catch. Setting XmlResolver to Nothing stops the reader from fetching
        ' external resources the file refers to.
        Dim myXmlTextReader As New XmlTextReader(strGivenDestinationPath)
        myXmlTextReader.XmlResolver = Nothing
        Dim myDs As New DataSet
        Dim tblLibrary As New DataTable
        Dim rowLocation As DataRow
        Dim i, j, intAltNamesTotal As Integer
        Dim strColumnAltNamesDetail As String

        Try

            myDs.Clear()
            myDs.ReadXml(myXmlTextReader)
            tblLibrary = myDs.Tables("Location")

            myXmlTextReader.Close()

            If tblLibrary Is Nothing Then
                MessageBox.Show("Format error." & vbNewLine & strGivenDestinationPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' Without this, rows already in the template or left by an earlier save would stay
            ' next to the new ones and duplicate every location.
            tblLibrary.Rows.Clear()                         'important, must clear the table first.

            For i = 0 To aGivenArrayListSavedLocationInfo.Count - 1

                rowLocation = tblLibrary.NewRow()
                ' ArrayList items are typed Object, so these members are resolved late-bound at
                ' run time. An item that lacks one of them throws, and the save stops with False.
                rowLocation("LocationName") = aGivenArrayListSavedLocationInfo(i).LocationName.ToString

                strColumnAltNamesDetail = ""

                intAltNamesTotal = aGivenArrayListSavedLocationInfo(i).AltNamesTotal
                If intAltNamesTotal > 0 Then
                    For j = 0 To intAltNamesTotal - 1
                        ' Worked example: aliases "A" and "B" become "[-#0]A[-#1]B[-#2]". The
                        ' closing tag added after the loop is what lets the reader find where the
                        ' last alias ends.
                        strColumnAltNamesDetail &= "[-#" & j & "]" & aGivenArrayListSavedLocationInfo(i).AltNames(j)
                    Next                                                        'for each alternative name
                    strColumnAltNamesDetail &= "[-#" & intAltNamesTotal & "]"             'for loading in begining of paring
                End If

                rowLocation("AltNames") = strColumnAltNamesDetail
                ' With no aliases, AltNames is an empty string and AltNamesTotal is 0, which the
                ' reader treats as having no aliases.
                rowLocation("AltNamesTotal") = intAltNamesTotal


                rowLocation("LocationEast") = aGivenArrayListSavedLocationInfo(i).LocationEast.ToString
                rowLocation("LocationNorth") = aGivenArrayListSavedLocationInfo(i).LocationNorth.ToString
                rowLocation("LocationCoordinatesName") = aGivenArrayListSavedLocationInfo(i).LocationCoordinatesName.ToString
                rowLocation("LocationDescription") = aGivenArrayListSavedLocationInfo(i).LocationDescription.ToString

                tblLibrary.Rows.Add(rowLocation)

            Next                                                                            'for each

            ' The whole DataSet is written back to the same path, so tables other than "Location"
            ' that came from the file are kept. The reader was closed earlier, so the file is not
            ' held open here.
            myDs.WriteXml(strGivenDestinationPath)

            tblLibrary.AcceptChanges()
            myDs.AcceptChanges()
            myDs.Dispose()

            ' The location rows are already on disk at this point, so a False from the general
            ' info update leaves a file whose rows are new but whose info block was not refreshed.
            Return SetAssociatedInfoToAnySingleGroupFile(strGivenDestinationPath, MyProject.ProjectCurrentSelectedDB, objGivenGroup)            'after the file is ready, we are going to update its GeneralInfo block

        Catch ex As Exception
            myXmlTextReader.Close()
            MessageBox.Show("Error @ [Function_SaveLocationGroupSingle]" & vbNewLine & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Inverse of SaveLocationGroupSingle. A row is turned into a clsLocation only when it has a
    ''' non-empty LocationName, so the blank placeholder rows written for empty groups are dropped.
    ''' AltNames and AltNamesTotal are read without a column check, so a file missing them fails
    ''' with False.
    ''' </summary>
    Public Function ReadLocationGroupAndPopulateArrayList(strGivenTemplatePath As String, _
                                                          ByRef aReturnArrayList As ArrayList) As Boolean

        If strGivenTemplatePath Is Nothing OrElse Len(strGivenTemplatePath) = 0 Then
            MessageBox.Show("Invalid template file path", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        If Not File.Exists(strGivenTemplatePath) Then
            MessageBox.Show("File does not exist: " & vbNewLine & strGivenTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        Dim myDs As New DataSet
        Dim rowLocation As DataRow
        Dim tblLibrary As New DataTable
        Dim intAltNamesTotal, j, i As Integer
        Dim strAltNames As String = ""
        Dim strStartTag As String = ""
        Dim strEndTag As String = ""
        Dim myXmlTextReader As XmlTextReader = Nothing
        Dim objLocation As EltaTix.clsLocation

        Try
            myXmlTextReader = New XmlTextReader(strGivenTemplatePath)
            myXmlTextReader.XmlResolver = Nothing

            myDs.Clear()
            myDs.ReadXml(myXmlTextReader)
            tblLibrary = myDs.Tables("Location")

            myXmlTextReader.Close()

            If tblLibrary Is Nothing Then
                MessageBox.Show("Invalid format: " & vbNewLine & strGivenTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            If aReturnArrayList Is Nothing Then
                aReturnArrayList = New ArrayList
            End If
            ' The caller's list is cleared only after the file has parsed and the table was found,
            ' so an unreadable file leaves the old contents in place.
            aReturnArrayList.Clear()

            For i = 0 To tblLibrary.Rows.Count - 1

                rowLocation = tblLibrary.Rows(i)
                objLocation = New EltaTix.clsLocation

                If tblLibrary.Columns.Contains("LocationName") AndAlso rowLocation("LocationName") IsNot System.DBNull.Value AndAlso Len(rowLocation("LocationName")) > 0 Then

                    objLocation.LocationName = rowLocation("LocationName").ToString

                    'alternative names are stored as [-#0]name[-#1]name...[-#n]
                    If rowLocation("AltNamesTotal") IsNot System.DBNull.Value AndAlso rowLocation("AltNames") IsNot System.DBNull.Value AndAlso IsNumeric(rowLocation("AltNamesTotal").ToString) AndAlso Len(rowLocation("AltNames").ToString) > 0 Then
                        intAltNamesTotal = CInt(rowLocation("AltNamesTotal").ToString)
                        If intAltNamesTotal > 0 Then
                            strAltNames = rowLocation("AltNames").ToString
                            For j = 0 To intAltNamesTotal - 1
                                strStartTag = "[-#" & j & "]"
                                strEndTag = "[-#" & (j + 1) & "]"
                                ' Worked example with "[-#0]A[-#1]B[-#2]": for j = 0 the start tag
                                ' is at 1 and the alias starts at 1 + 5 = 6; "[-#1]" is at 7, so
                                ' the length is 7 - 6 = 1, giving "A". For j = 1 the alias starts
                                ' at 12 and "[-#2]" is at 13, giving "B".
                                objLocation.AddAliasLocationName(Mid(strAltNames, InStr(strAltNames, strStartTag) + Len(strStartTag), InStr(strAltNames, strEndTag) - (InStr(strAltNames, strStartTag) + Len(strStartTag))))
                            Next                                                'for each alternative name
                        End If
                    End If

                    If tblLibrary.Columns.Contains("LocationDescription") AndAlso rowLocation("LocationDescription") IsNot System.DBNull.Value Then
                        objLocation.LocationDescription = rowLocation("LocationDescription").ToString
                    End If

                    If tblLibrary.Columns.Contains("LocationCoordinatesName") AndAlso rowLocation("LocationCoordinatesName") IsNot System.DBNull.Value Then
                        objLocation.LocationCoordinatesName = rowLocation("LocationCoordinatesName").ToString
                    End If

                    ' IsNumeric guards CDbl, so a blank or non-numeric coordinate leaves the
                    ' clsLocation default instead of throwing.
                    If tblLibrary.Columns.Contains("LocationEast") AndAlso rowLocation("LocationEast") IsNot System.DBNull.Value AndAlso IsNumeric(rowLocation("LocationEast").ToString) Then
                        objLocation.LocationEast = CDbl(rowLocation("LocationEast").ToString)
                    End If

                    If tblLibrary.Columns.Contains("LocationNorth") AndAlso rowLocation("LocationNorth") IsNot System.DBNull.Value AndAlso IsNumeric(rowLocation("LocationNorth").ToString) Then
                        objLocation.LocationNorth = CDbl(rowLocation("LocationNorth").ToString)
                    End If

                    aReturnArrayList.Add(objLocation)

                End If

            Next                                                                'for each row

            ' Also returns True when no row had a name, leaving the list empty.
            Return True
        Catch ex As Exception
            If myXmlTextReader IsNot Nothing Then myXmlTextReader.Close()
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Only checks that the path exists and that the file parses into a DataSet containing a
    ''' "Location" table. strReturnErrMsg is set only for the path checks; a missing table returns
    ''' False with an empty message, and a parse error is shown in a message box instead.
    ''' </summary>
    Public Function ProofReadingLocationGroup(strGivenXMLPath As String, _
                                             ByRef strReturnErrMsg As String) As Boolean

        'Proof reading the xml file:  the file path must exist and the meta-info and major structure must be reconizable.  Only proof reading the format of the file (no content).  Save the error message, then return false.

        Try

            strReturnErrMsg = ""

            If strGivenXMLPath Is Nothing Then
                strReturnErrMsg = "Invalid input/format."
                Return False
            End If

            If Len(strGivenXMLPath) = 0 OrElse File.Exists(strGivenXMLPath) = False Then
                strReturnErrMsg = "Invalid path (path is empty)"
                Return False
            End If

            If Not File.Exists(strGivenXMLPath) Then
                strReturnErrMsg = "Invalid input (path is empty) or invalid format."
                Return False
            End If

            Dim myDs As New DataSet
            Dim tblLibrary As New DataTable
            Dim myXmlTextReader As New XmlTextReader(strGivenXMLPath)
            myXmlTextReader.XmlResolver = Nothing

            myDs.Clear()
            myDs.ReadXml(myXmlTextReader)
            tblLibrary = myDs.Tables("Location")

            myXmlTextReader.Close()

            If tblLibrary Is Nothing Then
                Return False
            End If

            tblLibrary.Clear()
            tblLibrary.Dispose()
            myDs.Dispose()

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Both steps must succeed: GetDefaultAllGroupPath resolves the path for the project's current
    ''' database and type, and SelfCheckAllGroupPath then checks it against
    ''' MyProject.MetaLocationTemplate. The second output path from the first call is not used.
    ''' </summary>
    Public Function GetDefaultAllLocationGroupTemplateOfMyProjectDefaultBD(ByRef strReturnTemplatePath As String) As Boolean

        Try
            'general part:  this part prov

            Dim strOneBlankTBDPath As String = ""

            ' strReturnTemplatePath is ByRef, so the caller may already hold a value from this
            ' call even when False is returned.
            If GetDefaultAllGroupPath(MyProject.ProjectCurrentSelectedDB, MyProject.ProjectCurrentSelectedDBTypeIndex, False, strReturnTemplatePath, strOneBlankTBDPath) = False Then
                Return False
            End If

            'process remodeling the given XML template.  This file must have the result of the file path and general BD info.
            If SelfCheckAllGroupPath(MyProject.ProjectCurrentSelectedDBTypeIndex, False, strReturnTemplatePath, MyProject.MetaLocationTemplate) = False Then
                Return False
            End If

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns the GroupListPath of the first "LocationListMeta" row whose GroupListAsLibrary flag
    ''' is true. If there is no such row, no meta file, or an error, the function falls back to the
    ''' default all-group template. Its result is ignored, so whatever that call left in strPath is
    ''' returned, possibly an empty string.
    ''' </summary>
    Public Function GetLocationLibrary() As String

        'First: try to load the lastest list from the template first as the default one.

        Dim strPath As String = ""

        Try

            If MyProject.MetaLocationTemplate IsNot Nothing AndAlso Len(MyProject.MetaLocationTemplate) > 0 AndAlso File.Exists(MyProject.MetaLocationTemplate) Then
                Dim myXmlTextReader As New XmlTextReader(MyProject.MetaLocationTemplate)
                myXmlTextReader.XmlResolver = Nothing
                Dim myDs As New DataSet
                Dim tblLibrary As New DataTable
                Dim i As Int32
                Dim rowLibrary As DataRow

                myDs.Clear()
                myDs.ReadXml(myXmlTextReader)
                tblLibrary = myDs.Tables("LocationListMeta")

                myXmlTextReader.Close()

                If tblLibrary IsNot Nothing AndAlso tblLibrary.Rows.Count > 0 Then
                    'found the location library path here.
                    For i = 0 To tblLibrary.Rows.Count - 1
                        rowLibrary = tblLibrary.Rows(i)
                        If rowLibrary("GroupListPath") IsNot System.DBNull.Value AndAlso Len(rowLibrary("GroupListPath").ToString) <> 0 Then
                            If rowLibrary("GroupListAsLibrary") IsNot System.DBNull.Value AndAlso Len(rowLibrary("GroupListAsLibrary").ToString) <> 0 Then
                                ' CBool accepts "True"/"False" or numeric text; any other flag
                                ' text throws, and control goes to the Catch and then to the
                                ' fallback.
                                If CBool(rowLibrary("GroupListAsLibrary").ToString) Then
                                    'return the library path.
                                    Return rowLibrary("GroupListPath").ToString
                                End If
                            End If
                        End If
                    Next        'for each library
                End If
            End If

        Catch ex As Exception
            ' After the error is shown, execution still continues to the fallback path below
            ' instead of returning.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        'call the procedure:  if template file is missing, download one from the web site

        Call GetDefaultAllLocationGroupTemplateOfMyProjectDefaultBD(strPath)

        Return strPath

    End Function
    ''' <summary>
    ''' Picks a path from the meta file's "LocationListMeta" rows. A row flagged as library wins at
    ''' once and ends the loop; a row flagged as default only sets the path, and a later default row
    ''' overwrites it. For example, with row 0 default and row 1 library, row 1's path is returned.
    ''' Both flags count only when GroupListAvailable is also true on the group built from the row.
    ''' With neither, the default all-group template is used.
    ''' </summary>
    Public Function GetDefaultOrLibraryLocationTemplatePath(ByRef strReturnPath As String) As Boolean

        Try
            strReturnPath = ""

            ' A missing meta file returns False without a message and without trying the default
            ' all-group fallback.
            If MyProject.MetaLocationTemplate Is Nothing OrElse Len(MyProject.MetaLocationTemplate) = 0 OrElse File.Exists(MyProject.MetaLocationTemplate) = False Then
                Return False
            End If

            'template is there.

            Dim myXmlTextReader As New XmlTextReader(MyProject.MetaLocationTemplate)
            myXmlTextReader.XmlResolver = Nothing
            Dim myDs As New DataSet
            Dim tblLibrary As New DataTable
            Dim i As Integer
            Dim rowLibrary As DataRow
            Dim strGroupListName As String
            Dim strGroupListPath As String
            Dim myGroup As clsGeneralGroup

            myDs.Clear()
            myDs.ReadXml(myXmlTextReader)
            tblLibrary = myDs.Tables("LocationListMeta")

            myXmlTextReader.Close()

            If tblLibrary Is Nothing OrElse tblLibrary.Rows.Count = 0 Then
                'do not continue(this file is not helpful)
                Return False
            End If

            For i = 0 To tblLibrary.Rows.Count - 1

                rowLibrary = tblLibrary.Rows(i)

                ' These columns are read without a DBNull check; DBNull.ToString gives an empty
                ' string, but a missing column throws and ends in the Catch.
                strGroupListName = rowLibrary("GroupListName").ToString()
                strGroupListPath = rowLibrary("GroupListPath").ToString

                myGroup = New clsGeneralGroup(strGroupListName, strGroupListPath)

                If rowLibrary("GroupListAsDefault") Is System.DBNull.Value OrElse Len(rowLibrary("GroupListAsDefault")) = 0 Then
                    'no default flag for this group
                Else
                    myGroup.GroupListAsDefault = CBool(rowLibrary("GroupListAsDefault").ToString)
                    ' And does not short-circuit, so both properties are evaluated every time.
                    If myGroup.GroupListAsDefault And myGroup.GroupListAvailable Then
                        strReturnPath = strGroupListPath
                    End If
                End If

                If rowLibrary("GroupListAsLibrary") Is System.DBNull.Value OrElse Len(rowLibrary("GroupListAsLibrary")) = 0 Then
                    ' Rows without a library flag go to the next row and keep any default path
                    ' already chosen.
                    Continue For
                End If
                myGroup.GroupListAsLibrary = CBool(rowLibrary("GroupListAsLibrary").ToString)
                If myGroup.GroupListAsLibrary And myGroup.GroupListAvailable Then
                    strReturnPath = strGroupListPath
                    Exit For
                End If

            Next

            myDs.Dispose()

            ' The fallback runs only when neither flag selected a usable path; its False becomes
            ' this function's False.
            If Len(strReturnPath) = 0 Then
                If GetDefaultAllLocationGroupTemplateOfMyProjectDefaultBD(strReturnPath) = False Then
                    Return False
                End If

            End If

            Return True
        Catch ex As Exception
            MessageBox.Show("Location Meta XML reader failed." & vbNewLine & Err.Description, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Deletes every row whose LocationName matches the given name, ignoring case, and writes the
    ''' file back. If that leaves no rows, one empty placeholder row is added. True is returned only
    ''' when at least one row was removed, and strReturnMsg explains the result either way.
    ''' </summary>
    Public Function RemoveLocationFromList(strGivenPath As String, strLocationName As String, ByRef strReturnMsg As String) As Boolean
        If strGivenPath Is Nothing OrElse strLocationName Is Nothing OrElse Len(strLocationName) = 0 OrElse Not (File.Exists(strGivenPath)) Then
            strReturnMsg = "Invalid input"
            Return False
        End If


        Dim myXmlTextReader As XmlTextReader = Nothing

        Try

            myXmlTextReader = New XmlTextReader(strGivenPath)
            myXmlTextReader.XmlResolver = Nothing
            Dim myDs As New DataSet
            Dim TBLLocation As New DataTable
            Dim rowLocation As DataRow
            Dim i As Integer
            Dim blnRemovedSuccessfully As Boolean

            myDs.Clear()
            myDs.ReadXml(myXmlTextReader)
            TBLLocation = myDs.Tables("Location")

            myXmlTextReader.Close()

            If TBLLocation Is Nothing Then
                MessageBox.Show("Format error." & vbNewLine & strGivenPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                strReturnMsg = "Format error"
                Return False
            End If

            blnRemovedSuccessfully = False

            ' Walking backwards keeps the indexes of the rows still to visit valid while rows are
            ' deleted.
            For i = TBLLocation.Rows.Count - 1 To 0 Step -1
                rowLocation = TBLLocation.Rows(i)
                ' Both sides are lowered, so "Paris" and "PARIS" match, and all duplicates are
                ' removed, not only the first match. The cell value is an Object, so ToLower is a
                ' late-bound call.
                If rowLocation("LocationName").ToLower() = strLocationName.ToLower() Then
                    TBLLocation.Rows(i).Delete()
                    blnRemovedSuccessfully = True
                End If
            Next

            If blnRemovedSuccessfully Then
                ' Select() with no filter returns only rows that still exist, so rows just marked
                ' as deleted are not counted here.
                If TBLLocation.Select().Length = 0 Then
                    'important, if empty table, it cannot save XML data later and XML reader class will have error when reading. Insert one empty record for this condition.
                    MessageBox.Show("Location Group is empty." & vbNewLine & vbNewLine & strGivenPath, g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ' Every column of the placeholder is an empty string;
                    ' ReadLocationGroupAndPopulateArrayList skips it because its LocationName is
                    ' empty.
                    rowLocation = TBLLocation.NewRow
                    rowLocation("LocationName") = ""
                    rowLocation("AltNames") = ""
                    rowLocation("AltNamesTotal") = ""
                    rowLocation("LocationEast") = ""
                    rowLocation("LocationNorth") = ""
                    rowLocation("LocationCoordinatesName") = ""
                    rowLocation("LocationDescription") = ""
                    TBLLocation.Rows.Add(rowLocation)
                End If
            End If

            ' The file is rewritten even when nothing matched, so its contents are written out
            ' again unchanged.
            myDs.WriteXml(strGivenPath)

            TBLLocation.AcceptChanges()
            myDs.AcceptChanges()
            myDs.Dispose()

            If blnRemovedSuccessfully Then
                strReturnMsg = "Location is removed successfully."
                Return True
            End If

            ' Not finding the name is reported as False with this message, not as an error box.
            strReturnMsg = "Location (" & strLocationName & ") is not found in group: " & strGivenPath
            Return False
        Catch ex As Exception
            If myXmlTextReader IsNot Nothing Then myXmlTextReader.Close()
            MessageBox.Show("Error @ [Function_RemoveLocationFromList]" & vbNewLine & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try

    End Function


#End Region
End Module
End Namespace
