' Loads, rewrites and merges lists of group records that are stored as rows of one named table
' inside an XML metadata file, converting between those rows and clsGeneralGroup objects held in
' an ArrayList. ReadGeneralGroupMetaTemplate turns rows into objects. When asked to synchronize,
' it compares each group with its own group file and saves the list back through
' SaveGeneralGroupMeta. SaveGeneralGroupMeta replaces every row of the table with the list.
' InsertAndSaveGeneralGroupAsArrayListToMeta keeps existing rows except blank ones and those whose
' path matches an incoming group, then appends the list. Both writers first create a missing file
' from a template chosen by the table name, and all three report problems through message boxes
' and a Boolean result.
Imports EltaTix
Imports System.Xml
Imports System.IO


Namespace EPIPHINY
Partial Module modGroup


#Region "01. For GroupMeta File"

    ''' <summary>
    ''' Fills aReturnArrayList with one clsGeneralGroup per row of the table named strGivenMetaType
    ''' whose GroupListPath is non-empty, in file order. Returns False on empty arguments, a missing
    ''' file, a missing table or any exception. blnGivenShowMsg silences the early messages, and
    ''' blnGivenEmptyIsAcceptable only silences the missing-table message; the result is still
    ''' False. The list is cleared only once the table is found, so earlier failures leave the
    ''' caller's list untouched.
    ''' </summary>
    Public Function ReadGeneralGroupMetaTemplate(ByVal strGivenMetaType As String, ByVal strGivenTemplatePath As String, ByRef aReturnArrayList As ArrayList, ByVal blnGivenSynchronizeWithLocal As Boolean, ByVal blnGivenShowMsg As Boolean, Optional ByVal blnGivenEmptyIsAcceptable As Boolean = False) As Boolean

        If strGivenMetaType Is Nothing OrElse Len(strGivenMetaType) = 0 Then
            If blnGivenShowMsg = True Then MessageBox.Show("Empty meta name", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        If strGivenTemplatePath Is Nothing OrElse Len(strGivenTemplatePath) = 0 Then
            If blnGivenShowMsg = True Then MessageBox.Show("File path can't be empty.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        If File.Exists(strGivenTemplatePath) = False Then
            If blnGivenShowMsg = True Then MessageBox.Show("File does not exist: " & strGivenTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        Dim mydsReadFromGivenMeta As New DataSet
        Dim myrowReadFromGivenMeta As DataRow
        Dim mydtblReadFromGivenMeta As New DataTable

        Try

            '1. Initiate XmlTextReader Class  
            Using myXmlReader As New XmlTextReader(strGivenTemplatePath)
            ' Clearing the resolver stops the reader from fetching external resources, such as
            ' DTDs, that the file references.
            myXmlReader.XmlResolver = Nothing

            '2. Clear the dataset for dataset providing data blank
            mydsReadFromGivenMeta.Clear()

            '3. Feed XmlTextReader to dataset 
            mydsReadFromGivenMeta.ReadXml(CType(myXmlReader, XmlReader))


            ' The table is looked up by name, and the collection yields Nothing rather than
            ' throwing when no table carries that name, which the check below relies on. The
            ' DataSet keeps the loaded rows after the reader is disposed.
            mydtblReadFromGivenMeta = mydsReadFromGivenMeta.Tables.Item(strGivenMetaType)

            End Using

            If (mydtblReadFromGivenMeta Is Nothing) Then
                If blnGivenShowMsg = True AndAlso blnGivenEmptyIsAcceptable = False Then MessageBox.Show("Format error." & vbNewLine & strGivenTemplatePath, "System error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            aReturnArrayList.Clear()

            Dim i As Integer
            ' The position counter advances only for rows that become groups, so rows with paths
            ' A, empty and B get positions 0 and 1.
            Dim CountNoAs0 As Integer = 0
            Dim strListName As String = ""
            Dim strListPath As String = ""
            Dim strRelatedUserName As String = ""
            Dim objLocationGroup As clsGeneralGroup
            Dim strMessage As String = ""
            Dim strMessageCompare_UserAssociatedInfo As String = ""
            Dim objLocationGroupCompare As clsGeneralGroup

            'fullfill all tha variables
            For i = 0 To mydtblReadFromGivenMeta.Rows.Count - 1

                myrowReadFromGivenMeta = mydtblReadFromGivenMeta.Rows(i)


                ' Rows without a usable GroupListPath are skipped entirely and produce no group.
                ' This includes the all-empty placeholder row that SaveGeneralGroupMeta writes for
                ' an empty list.
                If mydtblReadFromGivenMeta.Columns.Contains("GroupListPath") AndAlso Not myrowReadFromGivenMeta.Item("GroupListPath") Is DBNull.Value AndAlso Len(myrowReadFromGivenMeta.Item("GroupListPath").ToString) > 0 Then
                    strListPath = myrowReadFromGivenMeta.Item("GroupListPath").ToString
                    ' Reset for each row so that a name from a previous row never carries over
                    ' when this row has no name column or a null name.
                    strListName = ""

                    If mydtblReadFromGivenMeta.Columns.Contains("GroupListName") Then
                        If myrowReadFromGivenMeta.Item("GroupListName") Is DBNull.Value Then
                            ' A null name jumps past the assignment and leaves strListName empty;
                            ' each later label does the same for its own column, so a null cell
                            ' keeps the object's default.
                            GoTo NEXTSTEP
                        End If

                        strListName = myrowReadFromGivenMeta.Item("GroupListName").ToString
                    End If

NEXTSTEP:
                    ' The owner starts as the configured default user name, and the following
                    ' columns overwrite individual properties only when present and non-null.
                    objLocationGroup = New clsGeneralGroup(strListName, strListPath, g_objEpiphinyConfig.DefaultUserName)

                    If mydtblReadFromGivenMeta.Columns.Contains("GroupDescription") AndAlso Not myrowReadFromGivenMeta.Item("GroupDescription") Is DBNull.Value Then objLocationGroup.GroupDescription = myrowReadFromGivenMeta.Item("GroupDescription").ToString

                    If mydtblReadFromGivenMeta.Columns.Contains("GroupListCalibrated") Then
                        If myrowReadFromGivenMeta.Item("GroupListCalibrated") Is DBNull.Value Then
                            GoTo NEXTSTEP01
                        End If

                        ' Each flag is parsed only when its cell text is non-empty, since a
                        ' non-zero Len converts to True. Text such as True or False converts with
                        ' CType, and unparsable text throws into the outer Catch, aborting the
                        ' whole read.
                        If Len(myrowReadFromGivenMeta.Item("GroupListCalibrated")) Then objLocationGroup.GroupListCalibrated = CType(myrowReadFromGivenMeta.Item("GroupListCalibrated").ToString, Boolean)
                    End If

NEXTSTEP01:

                    If mydtblReadFromGivenMeta.Columns.Contains("GroupListAsDefault") Then
                        If myrowReadFromGivenMeta.Item("GroupListAsDefault") Is DBNull.Value Then
                            GoTo NEXTSTEP02
                        End If

                        If Len(myrowReadFromGivenMeta.Item("GroupListAsDefault")) Then objLocationGroup.GroupListAsDefault = CType(myrowReadFromGivenMeta.Item("GroupListAsDefault").ToString, Boolean)
                    End If

NEXTSTEP02:

                    If mydtblReadFromGivenMeta.Columns.Contains("GroupListAsLibrary") Then
                        If myrowReadFromGivenMeta.Item("GroupListAsLibrary") Is DBNull.Value Then
                            GoTo NEXTSTEP03
                        End If

                        If Len(myrowReadFromGivenMeta.Item("GroupListAsLibrary")) Then objLocationGroup.GroupListAsLibrary = CType(myrowReadFromGivenMeta.Item("GroupListAsLibrary").ToString, Boolean)
                    End If

NEXTSTEP03:

                    If mydtblReadFromGivenMeta.Columns.Contains("GroupListAsShared") Then
                        If myrowReadFromGivenMeta.Item("GroupListAsShared") Is DBNull.Value Then
                            GoTo NEXTSTEP04
                        End If

                        If Len(myrowReadFromGivenMeta.Item("GroupListAsShared")) Then objLocationGroup.GroupListAsShared = CType(myrowReadFromGivenMeta.Item("GroupListAsShared").ToString, Boolean)
                    End If

NEXTSTEP04:

                    If mydtblReadFromGivenMeta.Columns.Contains("DataSetPath") Then
                        If myrowReadFromGivenMeta.Item("DataSetPath") Is DBNull.Value Then
                            GoTo NEXTSTEP05
                        End If

                        ' DataSetPath, CreatedBy and LastModifiedBy take the raw cell value
                        ' without a length check, so an empty string in the file replaces the
                        ' object's default.
                        objLocationGroup.DataSetPath = myrowReadFromGivenMeta.Item("DataSetPath")
                    End If

NEXTSTEP05:

                    If mydtblReadFromGivenMeta.Columns.Contains("CreatedBy") Then
                        If myrowReadFromGivenMeta.Item("CreatedBy") Is DBNull.Value Then
                            GoTo NEXTSTEP06
                        End If

                        objLocationGroup.CreatedBy = myrowReadFromGivenMeta.Item("CreatedBy")
                    End If

NEXTSTEP06:

                    If mydtblReadFromGivenMeta.Columns.Contains("LastModifiedBy") Then
                        If myrowReadFromGivenMeta.Item("LastModifiedBy") Is DBNull.Value Then
                            GoTo NEXTSTEP07
                        End If

                        objLocationGroup.LastModifiedBy = myrowReadFromGivenMeta.Item("LastModifiedBy")
                    End If

NEXTSTEP07:

                    If mydtblReadFromGivenMeta.Columns.Contains("CreatedOn") Then
                        If myrowReadFromGivenMeta.Item("CreatedOn") Is DBNull.Value Then
                            GoTo NEXTSTEP08
                        End If

                        If Len(myrowReadFromGivenMeta.Item("CreatedOn")) Then
                            Try
                                ' Direct conversion is tried first. If that throws, the cell text
                                ' is parsed again with the culture in g_myFixedCultureAsENUS, and
                                ' a failure there propagates to the outer Catch.
                                objLocationGroup.CreatedOn = CType(myrowReadFromGivenMeta.Item("CreatedOn"), Date)
                            Catch ex As Exception
                                objLocationGroup.CreatedOn = DateTime.Parse(myrowReadFromGivenMeta.Item("CreatedOn").ToString, g_myFixedCultureAsENUS)
                            End Try
                        End If
                    End If

NEXTSTEP08:

                    If mydtblReadFromGivenMeta.Columns.Contains("LastModifiedOn") Then
                        If myrowReadFromGivenMeta.Item("LastModifiedOn") Is DBNull.Value Then
                            GoTo NEXTSTEP09
                        End If

                        If Len(myrowReadFromGivenMeta.Item("LastModifiedOn")) Then
                            Try
                                ' Uses the same two-step date conversion as CreatedOn.
                                objLocationGroup.LastModifiedOn = CType(myrowReadFromGivenMeta.Item("LastModifiedOn"), Date)
                            Catch ex As Exception
                                objLocationGroup.LastModifiedOn = DateTime.Parse(myrowReadFromGivenMeta.Item("LastModifiedOn").ToString, g_myFixedCultureAsENUS)
                            End Try
                        End If
                    End If
NEXTSTEP09:

                    'check the join status only if (blnGivenSynchronizeWithLocal = true )

                    If blnGivenSynchronizeWithLocal = True Then
                        ' The group file is consulted only when GroupListAvailable reports True;
                        ' that property is not among the columns read from the meta row.
                        If objLocationGroup.GroupListAvailable = True Then
                            objLocationGroupCompare = New clsGeneralGroup

                            ' The group's own file is read into a fresh object. When
                            ' CompareUserAssociatedInfo returns True, that object's associated
                            ' info is copied onto the loaded group and the comparison text is
                            ' collected.
                            If ReadAssociatedInfoFromAnySingleGroupFile(objLocationGroup.GroupListPath, objLocationGroupCompare) Then
                                strMessageCompare_UserAssociatedInfo = ""

                                If objLocationGroup.CompareUserAssociatedInfo(objLocationGroupCompare, strMessageCompare_UserAssociatedInfo) Then
                                    objLocationGroup.CopyAssociatedInfoFrom(objLocationGroupCompare)

                                    ' Messages from several groups are joined with a blank line
                                    ' between them.
                                    If Len(strMessage) = 0 Then
                                        strMessage = strMessageCompare_UserAssociatedInfo
                                    Else
                                        strMessage += vbCrLf & vbCrLf & strMessageCompare_UserAssociatedInfo
                                    End If
                                End If
                            End If
                        End If
                    End If

                    objLocationGroup.GroupPosition = CountNoAs0

                    aReturnArrayList.Add(objLocationGroup)

                    CountNoAs0 += 1
                End If


            Next

            mydtblReadFromGivenMeta.Dispose()
            mydsReadFromGivenMeta.Dispose()

            ' The file is rewritten only when synchronizing produced collected text. In that case
            ' the save result, not True, becomes the return value, and the message box appears
            ' only if blnGivenShowMsg is set.
            If blnGivenSynchronizeWithLocal = True AndAlso Len(strMessage) > 0 Then
                If blnGivenShowMsg = True Then MessageBox.Show(strMessage, g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return SaveGeneralGroupMeta(strGivenMetaType, aReturnArrayList, strGivenTemplatePath)
            End If

            Return True

        Catch myError As Exception
            ' This message is shown regardless of blnGivenShowMsg.
            MessageBox.Show("Error @ [FUNCTION_ReadGeneralGroupMetaTemplate]" & vbNewLine & Err.Description, _
                            "Error: " & (Err.Number).ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            System.GC.Collect()
            Return False
        Finally

        End Try

    End Function

    ''' <summary>
    ''' Replaces every row of the named table with one row per group in
    ''' aGivenArrayListSavedGroupInfo, then writes the whole DataSet back to
    ''' strGivenDestinationPath, so other tables in the same file are kept. Unlike the reader, it
    ''' reports every failure by message box.
    ''' </summary>
    Public Function SaveGeneralGroupMeta( _
      ByVal strGivenMetaType As String, _
      ByVal aGivenArrayListSavedGroupInfo As ArrayList, _
      ByVal strGivenDestinationPath As String) As Boolean


        If strGivenMetaType Is Nothing OrElse Len(strGivenMetaType) = 0 Then
            MessageBox.Show("Empty meta name", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        If Not File.Exists(strGivenDestinationPath) Then
            ' Meta names match case-insensitively through ToUpper. A missing file is first created
            ' from the template for that family of tables, and a failed copy ends the save with
            ' False.
            Select Case strGivenMetaType.ToUpper
                Case "LocationListMeta".ToUpper, "LocationPropertyMeta".ToUpper, "LayerPropertyMeta".ToUpper
                    If MakeCopyFromLatestTemplate_LocationGroupMeta(strGivenDestinationPath) = False Then Return False

                Case "ParameterListMeta".ToUpper, "ParameterPropertyMeta".ToUpper
                    If MakeCopyFromLatestTemplate_ParameterGroupMeta(strGivenDestinationPath) = False Then Return False

                Case "ValidValueListMeta".ToUpper
                    If MakeCopyFromLatestTemplate_ValiValueListMeta(strGivenDestinationPath) = False Then Return False

                Case Else
                    MessageBox.Show("invalid meta name", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
            End Select
        End If


        '<<<<<<<<<<<<<<<<<<<<--------------------------Add new user info here
        Dim mydsSaveToGivenMeta As New DataSet
        Dim myrowSaveToGivenMeta As DataRow
        Dim mydtblSaveToGivenMeta As New DataTable

        Try
            '1. Initiate XmlTextReader Class  
            Using myXmlReader As New XmlTextReader(strGivenDestinationPath)
            myXmlReader.XmlResolver = Nothing

            '2. Clear the dataset for dataset providing data blank
            mydsSaveToGivenMeta.Clear()

            '3. Feed XmlTextReader to dataset 
            mydsSaveToGivenMeta.ReadXml(CType(myXmlReader, XmlReader))

            '<---------------------------------------------- Please be paid attention to the meta name!!!
            mydtblSaveToGivenMeta = mydsSaveToGivenMeta.Tables.Item(strGivenMetaType)

            End Using

            ' The file must contain the named table. The column names set below must also exist in
            ' it, otherwise Item throws and the Catch reports it.
            If (mydtblSaveToGivenMeta Is Nothing) Then
                MessageBox.Show("Format error." & vbNewLine & strGivenDestinationPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            '<--------------------------- The follow part to add new info to the meta file

            '1. clear the datatable
            mydtblSaveToGivenMeta.Rows.Clear()

            ' An empty list still writes a single row of empty strings.
            ' ReadGeneralGroupMetaTemplate skips that row because its GroupListPath is empty, and
            ' InsertAndSaveGeneralGroupAsArrayListToMeta deletes it as a blank row.
            If aGivenArrayListSavedGroupInfo.Count = 0 Then
                myrowSaveToGivenMeta = mydtblSaveToGivenMeta.NewRow
                myrowSaveToGivenMeta.Item("GroupListName") = ""
                myrowSaveToGivenMeta.Item("GroupListPath") = ""
                myrowSaveToGivenMeta.Item("GroupListCalibrated") = ""
                myrowSaveToGivenMeta.Item("GroupListAsDefault") = ""
                myrowSaveToGivenMeta.Item("GroupListAsLibrary") = ""
                myrowSaveToGivenMeta.Item("GroupListAvailable") = ""
                myrowSaveToGivenMeta.Item("GroupListAsShared") = ""
                myrowSaveToGivenMeta.Item("GroupDescription") = ""
                myrowSaveToGivenMeta.Item("DataSetPath") = ""
                myrowSaveToGivenMeta.Item("CreatedBy") = ""
                myrowSaveToGivenMeta.Item("CreatedOn") = ""
                myrowSaveToGivenMeta.Item("LastModifiedBy") = ""
                myrowSaveToGivenMeta.Item("LastModifiedOn") = ""

                mydtblSaveToGivenMeta.Rows.Add(myrowSaveToGivenMeta)
            Else
                '1. to add the info
                Dim j As Integer
                For j = 0 To aGivenArrayListSavedGroupInfo.Count - 1
                    myrowSaveToGivenMeta = mydtblSaveToGivenMeta.NewRow
                    ' List elements are reached through late binding on Object, so each must
                    ' expose these members. A property that is Nothing or missing throws into the
                    ' Catch before anything is written.
                    myrowSaveToGivenMeta.Item("GroupListName") = aGivenArrayListSavedGroupInfo.Item(j).GroupListName.ToString
                    myrowSaveToGivenMeta.Item("GroupListPath") = aGivenArrayListSavedGroupInfo.Item(j).GroupListPath.ToString
                    myrowSaveToGivenMeta.Item("GroupListCalibrated") = aGivenArrayListSavedGroupInfo.Item(j).GroupListCalibrated.ToString
                    myrowSaveToGivenMeta.Item("GroupListAsDefault") = aGivenArrayListSavedGroupInfo.Item(j).GroupListAsDefault.ToString
                    myrowSaveToGivenMeta.Item("GroupListAsLibrary") = aGivenArrayListSavedGroupInfo.Item(j).GroupListAsLibrary.ToString
                    myrowSaveToGivenMeta.Item("GroupListAvailable") = aGivenArrayListSavedGroupInfo.Item(j).GroupListAvailable.ToString
                    myrowSaveToGivenMeta.Item("GroupListAsShared") = aGivenArrayListSavedGroupInfo.Item(j).GroupListAsShared.ToString
                    myrowSaveToGivenMeta.Item("GroupDescription") = aGivenArrayListSavedGroupInfo.Item(j).GroupDescription.ToString
                    myrowSaveToGivenMeta.Item("DataSetPath") = aGivenArrayListSavedGroupInfo.Item(j).DataSetPath.ToString
                    myrowSaveToGivenMeta.Item("CreatedBy") = aGivenArrayListSavedGroupInfo.Item(j).CreatedBy.ToString
                    myrowSaveToGivenMeta.Item("LastModifiedBy") = aGivenArrayListSavedGroupInfo.Item(j).LastModifiedBy.ToString
                    ' Dates are written as text in gC_GLOBALDATETIMEFORMAT, which the reader later
                    ' converts back with CType or culture-specific parsing.
                    myrowSaveToGivenMeta.Item("CreatedOn") = Format(aGivenArrayListSavedGroupInfo.Item(j).CreatedOn, gC_GLOBALDATETIMEFORMAT)
                    myrowSaveToGivenMeta.Item("LastModifiedOn") = Format(aGivenArrayListSavedGroupInfo.Item(j).LastModifiedOn, gC_GLOBALDATETIMEFORMAT)

                    mydtblSaveToGivenMeta.Rows.Add(myrowSaveToGivenMeta)
                Next
            End If

            '5. write the result to xml file
            mydsSaveToGivenMeta.WriteXml(strGivenDestinationPath)

            mydtblSaveToGivenMeta.Dispose()

            mydsSaveToGivenMeta.Dispose()

            Return True
        Catch myError As Exception
            MessageBox.Show("Error @ [Function_SaveGeneralGroupMeta]" & vbNewLine & Err.Description, _
                            "Error: " & (Err.Number).ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Merges the groups into the named table. Existing rows whose path matches any incoming group
    ''' are dropped, with paths compared without regard to case, and so are blank rows; the incoming
    ''' groups are then appended at the end. An updated group therefore moves to the end of the
    ''' table, and an empty list only removes blank rows before writing.
    ''' </summary>
    Public Function InsertAndSaveGeneralGroupAsArrayListToMeta( _
ByVal strGivenMetaType As String, _
ByVal aGivenArrayListSavedGroupInfo As ArrayList, _
ByVal strGivenDestinationPath As String) As Boolean

        If strGivenMetaType Is Nothing Then
            MessageBox.Show("Invalid meta name", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        If Len(strGivenMetaType) = 0 Then
            MessageBox.Show("Empty meta name", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        If Not File.Exists(strGivenDestinationPath) Then
            Select Case strGivenMetaType.ToUpper
                ' LayerPropertyMeta is not among the names accepted here, so when the file is
                ' missing that name falls to the invalid-name branch.
                Case "LocationListMeta".ToUpper, "LocationPropertyMeta".ToUpper
                    If MakeCopyFromLatestTemplate_LocationGroupMeta(strGivenDestinationPath) = False Then Return False

                Case "ParameterListMeta".ToUpper, "ParameterPropertyMeta".ToUpper
                    If MakeCopyFromLatestTemplate_ParameterGroupMeta(strGivenDestinationPath) = False Then Return False

                Case "ValidValueListMeta".ToUpper
                    If MakeCopyFromLatestTemplate_ValiValueListMeta(strGivenDestinationPath) = False Then Return False

                Case Else
                    MessageBox.Show("invalid meta name", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
            End Select
        End If

        '<<<<<<<<<<<<<<<<<<<<--------------------------Add new user info here
        Dim mydsSaveToGivenMeta As New DataSet
        Dim myrowSaveToGivenMeta As DataRow
        Dim mydtblSaveToGivenMeta As New DataTable

        Try
            '1. Initiate XmlTextReader Class  
            Using myXmlReader As New XmlTextReader(strGivenDestinationPath)
            myXmlReader.XmlResolver = Nothing

            '2. Clear the dataset for dataset providing data blank
            mydsSaveToGivenMeta.Clear()

            '3. Feed XmlTextReader to dataset 
            mydsSaveToGivenMeta.ReadXml(CType(myXmlReader, XmlReader))

            '<---------------------------------------------- Please be paid attention to the meta name!!!
            mydtblSaveToGivenMeta = mydsSaveToGivenMeta.Tables.Item(strGivenMetaType)

            End Using

            If (mydtblSaveToGivenMeta Is Nothing) Then
                MessageBox.Show("Format error." & vbNewLine & strGivenDestinationPath, "System error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            '<--------------------------- The follow part to add new info to the meta file

            'delete all the same path from the record
            Dim i As Integer
            Dim j As Integer
            ' Walks backward so that deleting a row doesn't shift the indexes of rows still to
            ' visit.
            For i = mydtblSaveToGivenMeta.Rows.Count - 1 To 0 Step -1
                myrowSaveToGivenMeta = mydtblSaveToGivenMeta.Rows(i)
                Dim strReadGroupListName As String = myrowSaveToGivenMeta.Item("GroupListName").ToString
                Dim strReadGroupListPath As String = myrowSaveToGivenMeta.Item("GroupListPath").ToString

                ' A row with both name and path empty, such as SaveGeneralGroupMeta's placeholder,
                ' is always removed.
                If Len(strReadGroupListName) = 0 AndAlso Len(strReadGroupListPath) = 0 Then
                    mydtblSaveToGivenMeta.Rows(i).Delete()
                Else
                    For j = 0 To aGivenArrayListSavedGroupInfo.Count - 1
                        ' Paths compare after ToUpper, so Groups\A.xml and groups\a.xml count as
                        ' the same group. The first match is enough to delete the row.
                        If strReadGroupListPath.ToUpper = aGivenArrayListSavedGroupInfo.Item(j).GroupListPath.ToUpper Then
                            mydtblSaveToGivenMeta.Rows(i).Delete()
                            Exit For
                        End If
                    Next
                End If

            Next

            'add the new value
            If aGivenArrayListSavedGroupInfo.Count > 0 Then

                ' Appended rows follow list order and fill the same column set that
                ' SaveGeneralGroupMeta writes, with dates formatted the same way.
                For i = 0 To aGivenArrayListSavedGroupInfo.Count - 1
                    myrowSaveToGivenMeta = mydtblSaveToGivenMeta.NewRow
                    myrowSaveToGivenMeta.Item("GroupListName") = aGivenArrayListSavedGroupInfo.Item(i).GroupListName.ToString
                    myrowSaveToGivenMeta.Item("GroupListPath") = aGivenArrayListSavedGroupInfo.Item(i).GroupListPath.ToString
                    myrowSaveToGivenMeta.Item("GroupListCalibrated") = aGivenArrayListSavedGroupInfo.Item(i).GroupListCalibrated.ToString
                    myrowSaveToGivenMeta.Item("GroupListAsDefault") = aGivenArrayListSavedGroupInfo.Item(i).GroupListAsDefault.ToString
                    myrowSaveToGivenMeta.Item("GroupListAsLibrary") = aGivenArrayListSavedGroupInfo.Item(i).GroupListAsLibrary.ToString
                    myrowSaveToGivenMeta.Item("GroupListAvailable") = aGivenArrayListSavedGroupInfo.Item(i).GroupListAvailable.ToString
                    myrowSaveToGivenMeta.Item("GroupListAsShared") = aGivenArrayListSavedGroupInfo.Item(i).GroupListAsShared.ToString
                    myrowSaveToGivenMeta.Item("DataSetPath") = aGivenArrayListSavedGroupInfo.Item(i).DataSetPath.ToString
                    myrowSaveToGivenMeta.Item("GroupDescription") = aGivenArrayListSavedGroupInfo.Item(i).GroupDescription.ToString
                    myrowSaveToGivenMeta.Item("CreatedBy") = aGivenArrayListSavedGroupInfo.Item(i).CreatedBy.ToString
                    myrowSaveToGivenMeta.Item("CreatedOn") = Format(aGivenArrayListSavedGroupInfo.Item(i).CreatedOn, gC_GLOBALDATETIMEFORMAT)
                    myrowSaveToGivenMeta.Item("LastModifiedBy") = aGivenArrayListSavedGroupInfo.Item(i).LastModifiedBy.ToString
                    myrowSaveToGivenMeta.Item("LastModifiedOn") = Format(aGivenArrayListSavedGroupInfo.Item(i).LastModifiedOn, gC_GLOBALDATETIMEFORMAT)

                    mydtblSaveToGivenMeta.Rows.Add(myrowSaveToGivenMeta)
                Next
            End If

            '5. write the result to xml file
            mydsSaveToGivenMeta.WriteXml(strGivenDestinationPath)

            mydtblSaveToGivenMeta.Dispose()

            mydsSaveToGivenMeta.Dispose()

            Return True
        Catch myError As Exception
            MessageBox.Show("Error @ [Function_InsertAndSaveGeneralGroupAsArrayListToMeta]" & vbNewLine & Err.Description, _
                            "Error: " & (Err.Number).ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try


    End Function

#End Region

End Module
End Namespace
