' Loads and saves the two kinds of group files, parameter groups and location groups, plus a
' shared metadata file for any group, all stored as XML and handled through DataSet.ReadXml and
' WriteXml. Each read method parses a file into a DataSet, takes one named table (Parameter,
' Location or DataSet), and copies its columns into clsParameter, clsLocation or clsGeneralGroup
' objects. Each save method first makes sure the destination exists, copying a blank template from
' the Templates folder next to the executable if needed. It then reads that file so the table's
' columns are known, replaces every row from the caller's list, and writes the whole DataSet back.
' Alternate names and CAS numbers travel as one string per row, with each item wrapped by numbered
' "[-#n]" tags, and a separate count column.
Option Compare Text

Imports System.Xml

Public Class clsGroupOperation
    Private m_GroupOperationName As String = ""
    ''' <summary>
    ''' Folder of the running executable; the two template-copy methods append
    ''' Templates\Parameter.xml or Templates\Location.xml to it, so the blank templates are expected
    ''' beside the program.
    ''' </summary>
    Private strApplPath As String = System.IO.Path.GetDirectoryName(Application.ExecutablePath)

    '=====================================================================
    'READ (From parameter group template, each record represent one parameter; 
    '       we will add each entry in this template file into one array list object for later data entry.)
    Public Function ReadParameterGroupAndPopulateArrayList(ByVal strGivenTemplatePath As String, ByRef aReturnArrayList As ArrayList) As Boolean
        ' Fills aReturnArrayList with one clsParameter per row of the file's Parameter table and
        ' returns True. On an empty path, a missing file, a missing table or any exception, it
        ' shows a message box and returns False.
        If strGivenTemplatePath Is Nothing OrElse Len(strGivenTemplatePath) = 0 Then
            MessageBox.Show("Invalid template file path", "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        If Not System.IO.File.Exists(strGivenTemplatePath) Then
            MessageBox.Show("File does not exist: " & vbCrLf & strGivenTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        Dim ds As New System.Data.DataSet
        Dim dr As DataRow
        Dim dt As New System.Data.DataTable

        Dim blnReturn As Boolean
        Dim strAltNamesTmp As String = ""
        Dim strAltCasNumsTmp As String = ""
        Dim strAltNamesLeftTagInIteration As String = ""
        Dim strAltNamesRightTagInIteration As String = ""
        Dim x As XmlTextReader
        Dim intAltNamesTotal, y, i As Integer
        Dim m_Parameter As clsParameter
        Try
            x = New XmlTextReader(strGivenTemplatePath)
            ' With XmlResolver cleared, the reader does not resolve external references such as
            ' DTDs named in the file while ReadXml infers the schema.
            x.XmlResolver = Nothing
            ds.Clear()
            ' ReadXml infers tables from element names, so repeated Parameter elements become rows
            ' of the table fetched next; a file without them yields Nothing, which is handled
            ' below.
            ds.ReadXml(x)
            dt = ds.Tables("Parameter")
            ' Closing right after the read releases the file handle; the Catch closes again for
            ' the case where ReadXml threw first.
            x.Close()
            If dt Is Nothing Then
                MessageBox.Show("Invalid format: " & vbCrLf & strGivenTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            ' The caller's list is cleared only after the file parsed and the table was found, so
            ' earlier failures leave it untouched; an exception inside the loop leaves it holding
            ' the parameters added so far.
            aReturnArrayList.Clear()
            'then, parse out each element and put them into specific array list for later data entry in main application
            For i = 0 To dt.Rows.Count - 1
                dr = dt.Rows(i)
                ' Each field is guarded by Columns.Contains because an inferred schema has columns
                ' only for elements that appear in the file, and indexing a missing column throws.
                ' A file with no ParameterName column adds nothing and still returns True with an
                ' empty list.
                If dt.Columns.Contains("ParameterName") Then
                    If Not dr("ParameterName") Is Nothing Then
                        m_Parameter = New clsParameter
                        m_Parameter.ParameterName = dr("ParameterName").ToString
                        If dt.Columns.Contains("CasNum") Then
                            If Not dr("CasNum") Is Nothing Then
                                m_Parameter.CasNum = dr("CasNum").ToString
                            End If
                        End If
                        If dt.Columns.Contains("AltNamesTotal") AndAlso dt.Columns.Contains("AltNames") Then
                            ' Aliases are read only when the count is numeric and the packed
                            ' string is non-empty; a count of 0 or an empty AltNames column adds
                            ' no aliases.
                            If Not dr("AltNamesTotal") Is Nothing AndAlso Not dr("AltNames") Is Nothing AndAlso IsNumeric(dr("AltNamesTotal").ToString) AndAlso Len(dr("AltNames").ToString) > 0 Then
                                intAltNamesTotal = CInt(dr("AltNamesTotal").ToString)
                                If intAltNamesTotal > 0 Then
                                    strAltNamesTmp = dr("AltNames").ToString
                                    For y = 0 To intAltNamesTotal - 1
                                        strAltNamesLeftTagInIteration = "[-#" & y & "]"
                                        strAltNamesRightTagInIteration = "[-#" & y + 1 & "]"
                                        ' Each alias is the text between tag y and tag y+1. For
                                        ' "[-#0]Foo[-#1]Bar[-#2]" with count 2, y=0 finds "[-#0]"
                                        ' at 1 and starts at 6, finds "[-#1]" at 9, and takes 3
                                        ' characters, "Foo". y=1 starts at 14, finds "[-#2]" at
                                        ' 17, and yields "Bar". The closing bracket keeps "[-#1]"
                                        ' from matching inside "[-#10]".
                                        m_Parameter.AddAliasParameterName(Mid(strAltNamesTmp, InStr(strAltNamesTmp, strAltNamesLeftTagInIteration, CompareMethod.Text) + Len(strAltNamesLeftTagInIteration), InStr(strAltNamesTmp, strAltNamesRightTagInIteration, CompareMethod.Text) - (InStr(strAltNamesTmp, strAltNamesLeftTagInIteration, CompareMethod.Text) + Len(strAltNamesLeftTagInIteration))))
                                    Next
                                End If
                            End If
                        End If
                        If dt.Columns.Contains("AltCasNumsTotal") AndAlso dt.Columns.Contains("AltCasNums") Then
                            If Not dr("AltCasNumsTotal") Is Nothing AndAlso Not dr("AltCasNums") Is Nothing AndAlso IsNumeric(dr("AltCasNumsTotal").ToString) AndAlso Len(dr("AltCasNums").ToString) > 0 Then
                                ' Alternate CAS numbers use the same tag scheme and reuse
                                ' intAltNamesTotal and the tag variables; ">= 1" accepts the same
                                ' counts as "> 0" above.
                                intAltNamesTotal = CInt(dr("AltCasNumsTotal").ToString)
                                If intAltNamesTotal >= 1 Then
                                    strAltCasNumsTmp = dr("AltCasNums").ToString
                                    For y = 0 To intAltNamesTotal - 1
                                        strAltNamesLeftTagInIteration = "[-#" & y & "]"
                                        strAltNamesRightTagInIteration = "[-#" & y + 1 & "]"
                                        m_Parameter.AddAliasParameterCasNum(Mid(strAltCasNumsTmp, InStr(strAltCasNumsTmp, strAltNamesLeftTagInIteration, CompareMethod.Text) + Len(strAltNamesLeftTagInIteration), InStr(strAltCasNumsTmp, strAltNamesRightTagInIteration, CompareMethod.Text) - (InStr(strAltCasNumsTmp, strAltNamesLeftTagInIteration, CompareMethod.Text) + Len(strAltNamesLeftTagInIteration))))
                                    Next
                                End If
                            End If
                        End If
                        If dt.Columns.Contains("Medium") Then
                            If Not dr("Medium") Is Nothing Then
                                ' The medium text goes through the parameter's cMediumType
                                ' conversion instead of being stored raw.
                                m_Parameter.Medium = m_Parameter.cMediumType(dr("Medium").ToString)
                            End If
                        End If
                        If dt.Columns.Contains("Unit") Then
                            If Not dr("Unit") Is Nothing Then
                                m_Parameter.Unit = dr("Unit").ToString
                            End If
                        End If
                        ' Fields whose columns are absent stay at whatever a new clsParameter
                        ' holds.
                        aReturnArrayList.Add(m_Parameter)
                    End If
                End If
            Next
            blnReturn = True
        Catch ex As Exception
            ' Err.Description carries the same exception as ex, so this message box covers
            ' failures anywhere in the parse or the row loop.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            If Not x Is Nothing Then x.Close()
            blnReturn = False
        End Try
        Return blnReturn
    End Function
    ''' <summary>
    ''' Location counterpart of the parameter reader: it reads the Location table and returns
    ''' clsLocation objects, with the same path checks, message boxes and False on failure.
    ''' </summary>
    Public Function ReadLocationGroupAndPopulateArrayList(ByVal strGivenTemplatePath As String, ByRef aReturnArrayList As ArrayList) As Boolean
        If strGivenTemplatePath Is Nothing OrElse Len(strGivenTemplatePath) = 0 Then
            MessageBox.Show("Invalid template file path", "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        If Not System.IO.File.Exists(strGivenTemplatePath) Then
            MessageBox.Show("File does not exist: " & vbCrLf & strGivenTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        Dim ds As New System.Data.DataSet
        Dim dr As DataRow
        Dim dt As New System.Data.DataTable

        Dim intAltNamesTotal, y, i As Integer
        Dim blnReturn As Boolean
        Dim strAltNamesTmp As String = ""
        Dim strAltNamesLeftTagInIteration As String = ""
        Dim strAltNamesRightTagInIteration As String = ""
        Dim x As XmlTextReader
        Dim m_Location As clsLocation

        Try
            x = New XmlTextReader(strGivenTemplatePath)
            x.XmlResolver = Nothing
            ds.Clear()
            ds.ReadXml(x)
            dt = ds.Tables("Location")
            x.Close()
            If dt Is Nothing Then
                MessageBox.Show("Invalid format: " & vbCrLf & strGivenTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            ' As in the parameter reader, clearing waits until the table is known, so a bad file
            ' leaves the caller's list as it was.
            aReturnArrayList.Clear()
            'then, parse out each element and put them into specific array list for later data entry in main application
            For i = 0 To dt.Rows.Count - 1
                dr = dt.Rows(i)
                ' A clsLocation is created for every row, but it reaches the list only inside the
                ' LocationName check below.
                m_Location = New clsLocation
                If dt.Columns.Contains("LocationName") Then
                    If Not dr("LocationName") Is Nothing Then
                        m_Location.LocationName = dr("LocationName").ToString
                        ' Like the other fields, AltNamesTotal and AltNames are read only when
                        ' Columns.Contains finds both columns, so a Location file lacking either
                        ' column still loads without alternative names.
                        If dt.Columns.Contains("AltNamesTotal") AndAlso dt.Columns.Contains("AltNames") AndAlso Not dr("AltNamesTotal") Is Nothing AndAlso Not dr("AltNames") Is Nothing AndAlso IsNumeric(dr("AltNamesTotal").ToString) AndAlso Len(dr("AltNames").ToString) > 0 Then
                            intAltNamesTotal = CInt(dr("AltNamesTotal").ToString)
                            If intAltNamesTotal > 0 Then
                                strAltNamesTmp = dr("AltNames").ToString
                                For y = 0 To intAltNamesTotal - 1
                                    strAltNamesLeftTagInIteration = "[-#" & y & "]"
                                    strAltNamesRightTagInIteration = "[-#" & y + 1 & "]"
                                    ' Decodes "[-#0]A[-#1]B[-#2]" into aliases A and B exactly as
                                    ' the parameter reader does, taking the text between tag y and
                                    ' tag y+1.
                                    m_Location.AddAliasLocationName(Mid(strAltNamesTmp, InStr(strAltNamesTmp, strAltNamesLeftTagInIteration, CompareMethod.Text) + Len(strAltNamesLeftTagInIteration), InStr(strAltNamesTmp, strAltNamesRightTagInIteration, CompareMethod.Text) - (InStr(strAltNamesTmp, strAltNamesLeftTagInIteration, CompareMethod.Text) + Len(strAltNamesLeftTagInIteration))))
                                Next
                            End If
                        End If
                        If dt.Columns.Contains("LocationDescription") Then
                            If Not dr("LocationDescription") Is Nothing Then
                                m_Location.LocationDescription = dr("LocationDescription").ToString
                            End If
                        End If
                        If dt.Columns.Contains("LocationCoordinatesName") Then
                            If Not dr("LocationCoordinatesName") Is Nothing Then
                                m_Location.LocationCoordinatesName = dr("LocationCoordinatesName").ToString
                            End If
                        End If
                        If dt.Columns.Contains("LocationEast") Then
                            If Not dr("LocationEast") Is Nothing Then
                                ' A coordinate is assigned only when its text passes IsNumeric;
                                ' other text leaves the clsLocation default. CDbl parses with the
                                ' current culture, the same culture the save method's ToString
                                ' uses.
                                If IsNumeric(dr("LocationEast").ToString) Then
                                    m_Location.LocationEast = CDbl(dr("LocationEast").ToString)
                                End If
                            End If
                        End If
                        If dt.Columns.Contains("LocationNorth") Then
                            If Not dr("LocationNorth") Is Nothing Then
                                If IsNumeric(dr("LocationNorth").ToString) Then
                                    m_Location.LocationNorth = CDbl(dr("LocationNorth").ToString)
                                End If
                            End If
                        End If

                        ' Only rows that passed the LocationName check are returned, so the list
                        ' can be shorter than the table.
                        aReturnArrayList.Add(m_Location)
                    End If
                End If
            Next
            blnReturn = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            If Not x Is Nothing Then x.Close()
            blnReturn = False
        End Try
        Return blnReturn
    End Function

    'MAKE (we provide a blank template file to let user fill content themself)
    Public Function MakeCopyFromTemplate_ParameterGroupSingle(ByVal strGivenDestinationPath As String) As Boolean
        ' Copies the blank parameter template over strGivenDestinationPath and returns True. It
        ' returns False if the template cannot be obtained or the copy fails.
        Try
            Dim strTemplatePath As String = strApplPath & "\Templates\Parameter.xml"
            ' A missing template leads to a modal download dialog built from the expected template
            ' path, so the user can fetch it before the copy is tried.
            If Not System.IO.File.Exists(strTemplatePath) Then
                MessageBox.Show("XML template for Parameter is missing, " & vbCrLf & strTemplatePath & vbCrLf & "will download it.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Dim objFrmDL As New frmDownload
                Dim objDI As New clsDownloadItem
                objDI.SetValuesByLocalPath(strTemplatePath, "")
                objFrmDL.UserSelectedDownloadItem = objDI
                objFrmDL.StatusMessage = "Parameter template (xml file) is missing, please download it from our web site."
                objFrmDL.UserURL = g_strObviroSiteUrl
                objFrmDL.ShowDialog()
                ' Only SuccessfullyDone decides whether to continue; if the dialog reports success
                ' but the file is still absent, File.Copy throws and the Catch returns False.
                If Not objFrmDL.SuccessfullyDone Then
                    MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End If
            ' Overwrite is True, so an existing destination is replaced by the blank template; the
            ' save methods rely on this to start from a clean file.
            System.IO.File.Copy(strTemplatePath, strGivenDestinationPath, True)
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same flow as the parameter template copy, applied to Templates\Location.xml.
    ''' </summary>
    Public Function MakeCopyFromTemplate_LocationGroupSingle(ByVal strGivenDestinationPath As String) As Boolean
        Try
            Dim strTemplatePath As String = strApplPath & "\Templates\Location.xml"
            If Not System.IO.File.Exists(strTemplatePath) Then
                MessageBox.Show("XML template for Location is missing, " & vbCrLf & strTemplatePath & vbCrLf & "will download it.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Dim objFrmDL As New frmDownload
                Dim objDI As New clsDownloadItem
                objDI.SetValuesByLocalPath(strTemplatePath, "")
                objFrmDL.UserSelectedDownloadItem = objDI
                objFrmDL.StatusMessage = "Location template (xml file) is missing, please download it from our web site."
                objFrmDL.UserURL = g_strObviroSiteUrl
                objFrmDL.ShowDialog()
                If Not objFrmDL.SuccessfullyDone Then
                    MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End If
            System.IO.File.Copy(strTemplatePath, strGivenDestinationPath, True)
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    'SAVE
    Public Function SaveParameterGroupSingleX(ByVal aGivenArrayListSavedParameterInfo As ArrayList, ByVal blnUsingEmptyTemplate As Boolean, ByVal strGivenDestinationPath As String) As Boolean
        ' The destination is seeded from the blank template when the caller asks for it or when no
        ' file exists yet, because the row columns come from the schema ReadXml infers from this
        ' file.
        If blnUsingEmptyTemplate Or Not System.IO.File.Exists(strGivenDestinationPath) Then
            If Not MakeCopyFromTemplate_ParameterGroupSingle(strGivenDestinationPath) Then Return False
        End If

        ' The empty-list check follows the template copy, so an empty group returns False but may
        ' already have left a blank template at the destination.
        If Not aGivenArrayListSavedParameterInfo.Count > 0 Then
            MessageBox.Show("Parameter Group is empty.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        ' The destination file is read before it is overwritten, to recover the Parameter table
        ' and its columns.
        Dim x As New XmlTextReader(strGivenDestinationPath)
        x.XmlResolver = Nothing
        Dim ds As New DataSet
        Dim dt As New DataTable
        Dim dr As DataRow

        Dim intArrayListLoop, intAlterNamesLoop, intAltNamesTotal As Integer
        Dim strAltNamesTmp, strAltCasNumsTmp As String

        Try
            ds.Clear()
            ds.ReadXml(x)
            dt = ds.Tables.Item("Parameter")
            ' The reader must be closed before WriteXml reopens the same path for writing.
            x.Close()
            If dt Is Nothing Then
                MessageBox.Show("Format error." & vbCrLf & strGivenDestinationPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
            ' Existing rows are dropped, so the list passed in becomes the complete new content of
            ' the table.
            dt.Rows.Clear()

            For intArrayListLoop = 0 To aGivenArrayListSavedParameterInfo.Count - 1
                dr = dt.NewRow
                ' ArrayList items are Object, so ParameterName and the other members are resolved
                ' at run time. An item lacking one, or a column missing from the file's schema,
                ' throws and is reported by the Catch.
                dr("ParameterName") = aGivenArrayListSavedParameterInfo(intArrayListLoop).ParameterName.ToString
                strAltNamesTmp = "" : strAltCasNumsTmp = ""
                intAltNamesTotal = aGivenArrayListSavedParameterInfo(intArrayListLoop).AltNamesTotal
                If intAltNamesTotal > 0 Then
                    For intAlterNamesLoop = 0 To intAltNamesTotal - 1
                        ' The inverse of the reader's decoding: aliases "Foo" and "Bar" become
                        ' "[-#0]Foo[-#1]Bar[-#2]". The final tag numbered with the total is
                        ' required, because the reader finds each alias's end by the next tag.
                        strAltNamesTmp &= "[-#" & intAlterNamesLoop & "]" & aGivenArrayListSavedParameterInfo(intArrayListLoop).AltNames(intAlterNamesLoop)
                    Next
                    strAltNamesTmp &= "[-#" & intAltNamesTotal & "]"
                End If
                dr("AltNames") = strAltNamesTmp
                ' With no aliases, the row stores an empty string and a count of 0, which the
                ' reader skips because of its length check.
                dr("AltNamesTotal") = intAltNamesTotal
                ' CAS aliases reuse the counter and follow the same packing, with their own count
                ' column.
                intAltNamesTotal = aGivenArrayListSavedParameterInfo(intArrayListLoop).AltCasNumsTotal
                If intAltNamesTotal > 0 Then
                    For intAlterNamesLoop = 0 To intAltNamesTotal - 1
                        strAltCasNumsTmp &= "[-#" & intAlterNamesLoop & "]" & aGivenArrayListSavedParameterInfo(intArrayListLoop).AltCasNums(intAlterNamesLoop)
                    Next
                    strAltCasNumsTmp &= "[-#" & intAltNamesTotal & "]"
                End If
                dr("AltCasNums") = strAltCasNumsTmp
                dr("AltCasNumsTotal") = intAltNamesTotal
                dr("CasNum") = aGivenArrayListSavedParameterInfo(intArrayListLoop).CasNum.ToString
                dr("Medium") = aGivenArrayListSavedParameterInfo(intArrayListLoop).Medium.ToString
                dr("Unit") = aGivenArrayListSavedParameterInfo(intArrayListLoop).Unit.ToString
                dt.Rows.Add(dr)
            Next
            ' WriteXml writes the whole DataSet, so any other tables ReadXml found in the file are
            ' written back along with the rebuilt Parameter table.
            ds.WriteXml(strGivenDestinationPath)

            ' AcceptChanges runs after the write and only settles the in-memory row states before
            ' disposal.
            dt.AcceptChanges()
            ds.AcceptChanges()
            ds.Dispose()
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Closing here covers a failure in ReadXml, where the normal close was never reached.
            x.Close()
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Location counterpart of the parameter save. It seeds from Location.xml, rebuilds the
    ''' Location table from the list, packs aliases the same way and writes the file back.
    ''' </summary>
    Public Function SaveLocationGroupSingleX(ByVal aGivenArrayListSavedLocationInfo As ArrayList, ByVal blnUsingEmptyTemplate As Boolean, ByVal strGivenDestinationPath As String) As Boolean
        If blnUsingEmptyTemplate Or Not System.IO.File.Exists(strGivenDestinationPath) Then
            If Not MakeCopyFromTemplate_LocationGroupSingle(strGivenDestinationPath) Then Return False
        End If
        If Not aGivenArrayListSavedLocationInfo.Count > 0 Then
            MessageBox.Show("Location Group is empty.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        Dim x As New XmlTextReader(strGivenDestinationPath)
        x.XmlResolver = Nothing
        Dim ds As New DataSet
        Dim dt As New DataTable
        Dim dr As DataRow

        Dim intArrayListLoop, intAlterNamesLoop, intAltNamesTotal As Integer
        Dim strAltNamesTmp As String

        Try
            ds.Clear()
            ds.ReadXml(x)
            dt = ds.Tables.Item("Location")
            x.Close()
            If dt Is Nothing Then
                MessageBox.Show("Format error." & vbCrLf & strGivenDestinationPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
            ' All previous location rows are discarded; the list is the full new content.
            dt.Rows.Clear()

            For intArrayListLoop = 0 To aGivenArrayListSavedLocationInfo.Count - 1
                dr = dt.NewRow
                dr("LocationName") = aGivenArrayListSavedLocationInfo(intArrayListLoop).LocationName.ToString
                strAltNamesTmp = ""
                intAltNamesTotal = aGivenArrayListSavedLocationInfo(intArrayListLoop).AltNamesTotal
                If intAltNamesTotal > 0 Then
                    For intAlterNamesLoop = 0 To intAltNamesTotal - 1
                        strAltNamesTmp &= "[-#" & intAlterNamesLoop & "]" & aGivenArrayListSavedLocationInfo(intArrayListLoop).AltNames(intAlterNamesLoop)
                    Next
                    strAltNamesTmp &= "[-#" & intAltNamesTotal & "]"
                End If
                dr("AltNames") = strAltNamesTmp
                dr("AltNamesTotal") = intAltNamesTotal

                ' Coordinates are stored as text through ToString in the current culture, which
                ' matches the IsNumeric and CDbl parsing used when the file is read back.
                dr("LocationEast") = aGivenArrayListSavedLocationInfo(intArrayListLoop).LocationEast.ToString
                dr("LocationNorth") = aGivenArrayListSavedLocationInfo(intArrayListLoop).LocationNorth.ToString
                dr("LocationCoordinatesName") = aGivenArrayListSavedLocationInfo(intArrayListLoop).LocationCoordinatesName.ToString
                dr("LocationDescription") = aGivenArrayListSavedLocationInfo(intArrayListLoop).LocationDescription.ToString
                dt.Rows.Add(dr)
            Next
            ' The whole DataSet is written back to the path it was read from, keeping any other
            ' tables in the file.
            ds.WriteXml(strGivenDestinationPath)

            dt.AcceptChanges()
            ds.AcceptChanges()
            ds.Dispose()

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            x.Close()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes a group's metadata as the only row of the DataSet table in an existing group file and
    ''' saves it in place, returning False with a message on any failure.
    ''' </summary>
    Public Function SetAssociatedInfoToAnySingleGroupFile(ByVal strGivenGroupTemplatePath As String, ByVal strGivenPreferredDatabasePath As String, ByVal objGivenGroup As clsGeneralGroup) As Boolean
        ' Len of Nothing is 0 in Visual Basic, so a Nothing path already fails here with the
        ' missing-file message.
        If Len(strGivenGroupTemplatePath) = 0 Or Not System.IO.File.Exists(strGivenGroupTemplatePath) Then
            MessageBox.Show("File does not exist: " & strGivenGroupTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        If objGivenGroup Is Nothing OrElse strGivenGroupTemplatePath Is Nothing OrElse objGivenGroup.DataSetPath Is Nothing Then
            MessageBox.Show("Invalid input (NULL)", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        ' When the group's own DataSetPath is empty or names a missing file, it is replaced by
        ' strGivenPreferredDatabasePath, but only if that file exists; otherwise the old value is
        ' kept.
        If Len(objGivenGroup.DataSetPath) = 0 OrElse Not System.IO.File.Exists(objGivenGroup.DataSetPath) Then
            If Len(strGivenPreferredDatabasePath) = 0 Then
                'Nothing
            ElseIf Not System.IO.File.Exists(strGivenPreferredDatabasePath) Then
                'Nothing
            Else
                ' The caller's group object is changed here, so the new path is visible to the
                ' caller even if the later write fails.
                objGivenGroup.DataSetPath = strGivenPreferredDatabasePath
            End If
        End If

        Dim x As New XmlTextReader(strGivenGroupTemplatePath)
        x.XmlResolver = Nothing
        Try
            Dim ds As New DataSet
            Dim dt As New DataTable
            Dim dr As DataRow
            ds.Clear()
            ds.ReadXml(x)
            dt = ds.Tables.Item("DataSet")
            x.Close()
            If dt Is Nothing Then
                MessageBox.Show("Format error." & vbCrLf & strGivenGroupTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
            ' Clearing first keeps exactly one metadata row, which
            ' ReadAssociatedInfoFromAnySingleGroupFile reads as row 0.
            dt.Rows.Clear()

            dr = dt.NewRow
            ' These columns must already exist in the file's inferred schema; assigning to a
            ' missing one throws and the Catch reports it.
            dr("DataSetPath") = objGivenGroup.DataSetPath
            dr("GroupListName") = objGivenGroup.GroupListName
            dr("GroupDescription") = objGivenGroup.GroupDescription
            dr("CreatedBy") = objGivenGroup.CreatedBy
            dr("CreatedOn") = objGivenGroup.CreatedOn
            dr("LastModifiedBy") = objGivenGroup.LastModifiedBy
            dr("LastModifiedOn") = objGivenGroup.LastModifiedOn

            dt.Rows.Add(dr)
            dt.AcceptChanges()
            ds.AcceptChanges()
            ' The file is rewritten at the same path it was read from, after the reader above was
            ' closed.
            ds.WriteXml(strGivenGroupTemplatePath)
            ds.Dispose()
            Return True
        Catch ex As Exception
            MessageBox.Show("Error @ [Function_SetAssociatedInfoToAnySingleGroupFile]" & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            x.Close()
            GC.Collect()
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Reads the first row of a group file's DataSet table into objReturnGroupList and returns
    ''' True, or returns False after a message on a missing file, a missing or empty table, or an
    ''' exception.
    ''' </summary>
    Public Function ReadAssociatedInfoFromAnySingleGroupFile(ByVal strGivenGroupTemplatePath As String, ByRef objReturnGroupList As clsGeneralGroup) As Boolean
        ' A Nothing path returns False silently, unlike the empty or missing path below, which
        ' also shows a message.
        If strGivenGroupTemplatePath Is Nothing Then Return False
        If Len(strGivenGroupTemplatePath) = 0 Or Not System.IO.File.Exists(strGivenGroupTemplatePath) Then
            MessageBox.Show("File does not exist: " & strGivenGroupTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        Dim x As New XmlTextReader(strGivenGroupTemplatePath)
        x.XmlResolver = Nothing
        Dim ds As New DataSet
        Dim dt As New DataTable
        Dim dr As DataRow
        Try
            ds.Clear()
            ds.ReadXml(x)
            dt = ds.Tables.Item("DataSet")
            x.Close()
            If dt Is Nothing Then
                MessageBox.Show("Format error." & vbCrLf & strGivenGroupTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            ElseIf dt.Rows.Count = 0 Then
                MessageBox.Show("Format error." & vbCrLf & strGivenGroupTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            Else
                dr = dt.Rows(0)
            End If

            ' InitializeAll resets the given object before filling it, so fields absent from the
            ' file keep their reset values rather than earlier ones. The object must already
            ' exist; Nothing throws and lands in the Catch.
            objReturnGroupList.InitializeAll()
            ' GroupListPath records where the group was read from and comes from the argument, not
            ' from the file.
            objReturnGroupList.GroupListPath = strGivenGroupTemplatePath
            If dt.Columns.Contains("GroupListName") Then
                If Not dr("GroupListName") Is Nothing Then objReturnGroupList.GroupListName = dr("GroupListName").ToString
            End If
            If dt.Columns.Contains("DataSetPath") Then
                If Not dr("DataSetPath") Is Nothing Then objReturnGroupList.DataSetPath = dr("DataSetPath").ToString
            End If
            If dt.Columns.Contains("GroupDescription") Then
                If Not dr("GroupDescription") Is Nothing Then objReturnGroupList.GroupDescription = dr("GroupDescription").ToString
            End If
            If dt.Columns.Contains("CreatedBy") Then
                If Not dr("CreatedBy") Is Nothing Then objReturnGroupList.CreatedBy = dr("CreatedBy").ToString
            End If
            If dt.Columns.Contains("LastModifiedBy") Then
                If Not dr("LastModifiedBy") Is Nothing Then objReturnGroupList.LastModifiedBy = dr("LastModifiedBy").ToString
            End If
            If dt.Columns.Contains("CreatedOn") Then
                If Not dr("CreatedOn") Is Nothing Then
                    ' Dates are taken only when IsDate accepts them; CDate parses in the current
                    ' culture, and if it throws, parsing is retried with en-US rules.
                    If IsDate(dr("CreatedOn")) Then
                        Try
                            objReturnGroupList.CreatedOn = CDate(dr("CreatedOn").ToString)
                        Catch ex As Exception
                            objReturnGroupList.CreatedOn = Date.Parse(dr("CreatedOn").ToString, (New System.Globalization.CultureInfo("EN-US", True)))
                        End Try
                    End If
                End If
            End If
            If dt.Columns.Contains("LastModifiedOn") Then
                If Not dr("LastModifiedOn") Is Nothing Then
                    If IsDate(dr("LastModifiedOn")) Then
                        Try
                            objReturnGroupList.LastModifiedOn = CDate(dr("LastModifiedOn").ToString)
                        Catch ex As Exception
                            objReturnGroupList.LastModifiedOn = Date.Parse(dr("LastModifiedOn").ToString, (New System.Globalization.CultureInfo("EN-US", True)))
                        End Try
                    End If
                End If
            End If
            ' The outer Catch also covers a failure in the en-US retry, so one bad date makes the
            ' whole read return False.
            ds.Dispose()
            Return True
        Catch ex As Exception
            MessageBox.Show("Error@[FUNCTION_ReadAssociatedInfoFromAnySingleGroupFile]" & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            x.Close()
            GC.Collect()
            Return False
        End Try
    End Function

End Class
