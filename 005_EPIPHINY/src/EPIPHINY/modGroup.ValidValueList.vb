' Keeps the XML files that hold field valid-value lists (the FieldsValidValueList table). It
' copies blank templates from the application's Templates folder, loads rows into
' clsValidValueList objects, replaces or merges those rows, and removes entries by table or field.
' It also turns a table-field definition file into HTML with XSLT and loads a statistics lookup
' table. Every reader parses the file into a DataSet through an XmlTextReader with no resolver,
' edits the named DataTable, and writes the whole DataSet back to the same path. When a needed
' template is missing, a download dialog is offered, and whenever no rows would remain, the file
' is overwritten with a fresh template copy instead. Failures inside the Try blocks are shown in
' message boxes and reported as False.
Imports System.IO
Imports System.Xml

Imports System.Data.OleDb
Imports MicroWay.RapidReport
Imports MicroWay.RapidReport.Common
Imports System.Xml.Xsl
Imports EltaTix
Imports System

Namespace EPIPHINY
Partial Module modGroup

    ''' <summary>
    ''' Renders the definition file to HTML with an XSLT stylesheet and hands the output path back
    ''' through the ByRef argument. Returns False if the default stylesheet can't be obtained or if
    ''' loading or transforming throws.
    ''' </summary>
    Public Function ConvertSingleTableFieldXMLtoHTML( _
               ByVal strGivenTableFieldDefinitionGroupListPath As String, _
   ByVal strGivenResolverFilePath As String, _
    ByRef strReturnSingleListFilePath As String) _
   As Boolean
        Try
            Dim xslTransform As New Xsl.XslCompiledTransform()

            ' An empty or Nothing destination is derived from the source and written back to the
            ' caller; for example, C:\Data\Fields.xml becomes C:\Data\Fields.html in the same
            ' folder.
            If Len(strReturnSingleListFilePath) = 0 Then
                'the destination folder is same as source
                strReturnSingleListFilePath = System.IO.Path.GetDirectoryName(strGivenTableFieldDefinitionGroupListPath) & "\" & _
                    System.IO.Path.GetFileNameWithoutExtension( _
                    strGivenTableFieldDefinitionGroupListPath) & ".html"

            End If

            ' With no stylesheet given, the default TableField.xslt under the application path is
            ' used, but only after CheckAndDownloadLatestTemplate_XSLT reports success for it.
            If Len(strGivenResolverFilePath) = 0 Then
                strGivenResolverFilePath = g_strApplPath + "\Templates\TableField.xslt"
                If CheckAndDownloadLatestTemplate_XSLT(strGivenResolverFilePath) = False Then
                    Return False
                End If
            End If

            ' The stylesheet must load before Transform. Transform reads the source file and
            ' writes the result straight to the output path.
            xslTransform.Load(strGivenResolverFilePath)
            xslTransform.Transform(strGivenTableFieldDefinitionGroupListPath, strReturnSingleListFilePath)

            Return True
        Catch ex As Exception
            ' The legacy Err object is filled from the caught exception, so its description and
            ' number describe ex.
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Overwrites the destination with MetaValidValueList.xml from the Templates folder. If the
    ''' template is absent, the user is first sent through the download dialog, and the function
    ''' gives up only if that dialog reports failure.
    ''' </summary>
    Public Function MakeCopyFromLatestTemplate_ValiValueListMeta(ByVal strGivenDestinationPath As String) As Boolean
        Try
            Dim strTemplateFilePath As String = g_strApplPath + "\Templates\MetaValidValueList.xml"
            If IO.File.Exists(strTemplateFilePath) = False Then
                MessageBox.Show("XML template for Meta Valid Value List is missing, " + ControlChars.NewLine + _
                               strTemplateFilePath + ControlChars.NewLine + "will download it.", _
                               "ERROR", _
                               MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Dim frmDownpload As New EltaTix.frmDownload

                Dim clsDownloadItem As New EltaTix.clsDownloadItem
                ' The download item is described by the local template path, so a successful
                ' download is expected to put the file exactly where the copy below reads it.
                clsDownloadItem.SetValuesByLocalPath(strTemplateFilePath, "")
                frmDownpload.UserSelectedDownloadItem = clsDownloadItem


                frmDownpload.StatusMessage = "XML template for Meta Valid Value List (xml file) is missing, please download it from our web site."
                frmDownpload.UserURL = gObviroConst.WebUrl_ObviroWebSite
                frmDownpload.ShowDialog()
                ' Only an unsuccessful dialog stops here. If the dialog succeeds but the file
                ' still isn't there, File.Copy throws and the Catch returns False.
                If frmDownpload.SuccessfullyDone = False Then
                    MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", _
                               "ERROR", _
                               MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End If

            ' Overwrite is True, so an existing destination is replaced outright.
            IO.File.Copy(strTemplateFilePath, strGivenDestinationPath, True)
            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same flow as the meta version, but for ValidValueListTemplate.xml. The save, merge and
    ''' remove functions call it to create a destination file and to reset one to its blank state.
    ''' </summary>
    Public Function MakeCopyFromLatestTemplate_ValiValueList(ByVal strGivenDestinationPath As String) As Boolean
        Try
            Dim strTemplateFilePath As String = g_strApplPath + "\Templates\ValidValueListTemplate.xml"
            If IO.File.Exists(strTemplateFilePath) = False Then
                MessageBox.Show("XML template for Valid Value List is missing, " + ControlChars.NewLine + _
                               strTemplateFilePath + ControlChars.NewLine + "will download it.", _
                               "ERROR", _
                               MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Dim frmDownpload As New EltaTix.frmDownload

                Dim clsDownloadItem As New EltaTix.clsDownloadItem
                clsDownloadItem.SetValuesByLocalPath(strTemplateFilePath, "")
                frmDownpload.UserSelectedDownloadItem = clsDownloadItem


                frmDownpload.StatusMessage = "XML template for Valid Value List (xml file) is missing, please download it from our web site."
                frmDownpload.UserURL = gObviroConst.WebUrl_ObviroWebSite
                frmDownpload.ShowDialog()
                If frmDownpload.SuccessfullyDone = False Then
                    MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", _
                               "ERROR", _
                               MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End If

            ' Overwriting here is what lets callers use this copy as a "reset to empty template"
            ' step.
            IO.File.Copy(strTemplateFilePath, strGivenDestinationPath, True)
            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Replaces every row in the destination's FieldsValidValueList table with the given
    ''' collection, keeping the file's structure and any other tables it holds.
    ''' </summary>
    Public Function SaveValidValueListCollection( _
    ByVal aGivenVVLCollection As ArrayList, _
       ByVal blnUsingEmptyTemplate As Boolean, _
     ByVal strGivenDestinationPath As String) As Boolean

        ' A file must exist before it can be read for its schema, so a blank template is copied
        ' first when the caller asks for one or the destination is missing.
        If blnUsingEmptyTemplate = True Or Not IO.File.Exists(strGivenDestinationPath) Then
            If MakeCopyFromLatestTemplate_ValiValueList(strGivenDestinationPath) = False Then
                Return False
            End If
        End If

        ' An empty collection means the saved list is empty, so the destination simply becomes a
        ' blank template. Writing a table with no rows would leave a file the readers reject.
        If aGivenVVLCollection.Count = 0 Then
            If MakeCopyFromLatestTemplate_ValiValueList(strGivenDestinationPath) = False Then
                Return False
            End If
            Return True
        End If
        Dim oXDset As New DataSet
        Dim oXDtbl As New DataTable
        Dim oNewRow As DataRow

        Try

            ' The existing file is read only to rebuild the DataSet with its tables and columns;
            ' its rows are cleared further down.
            Dim xmlText As System.Xml.XmlTextReader = New System.Xml.XmlTextReader(strGivenDestinationPath)
            ' With no resolver, DTDs and other external references named in the file are not
            ' fetched while parsing.
            xmlText.XmlResolver = Nothing

            Try
                oXDset.Clear()
                oXDset.ReadXml(xmlText)
                oXDtbl = oXDset.Tables("FieldsValidValueList")
            Finally
                ' The reader is closed in Finally so the file is no longer held open when WriteXml
                ' later rewrites the same path.
                xmlText.Close()
            End Try

            If oXDtbl Is Nothing Then
                MessageBox.Show("Format error." + ControlChars.NewLine + _
          strGivenDestinationPath, "ERROR", _
          MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' A valid template holds at least one row, even a blank placeholder, so zero rows is
            ' treated as a damaged file.
            If oXDtbl.Rows.Count = 0 Then
                MessageBox.Show("Format error." + ControlChars.NewLine + _
       strGivenDestinationPath, "ERROR", _
          MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' Files without the FieldCategory column get it added here; otherwise the
            ' FieldCategory assignment below would throw on a missing column.
            If oXDtbl.Columns.Contains("FieldCategory") = True Then
                ''' ok
            Else
                oXDtbl.Columns.Add("FieldCategory")
            End If

            ' All old rows go, so the saved file ends up holding exactly the collection's entries,
            ' in collection order.
            oXDtbl.Rows.Clear()

            Dim lngIndex As Integer
            For lngIndex = 0 To aGivenVVLCollection.Count - 1
                ' Each item must be a clsValidValueList. Any other type makes CType throw, and the
                ' Catch then reports the failure without writing anything.
                Dim objValidValueList As clsValidValueList = _
                 CType(aGivenVVLCollection(lngIndex), clsValidValueList)
                oNewRow = oXDtbl.NewRow
                oNewRow("FieldTableName") = objValidValueList.FieldTableName
                oNewRow("FieldName") = objValidValueList.FieldName
                oNewRow("FieldDataFormat") = objValidValueList.FieldDataFormat
                oNewRow("FieldValidValue") = objValidValueList.FieldValidValue
                oNewRow("FieldDescription") = objValidValueList.FieldDescription

                oNewRow("FieldCategory") = objValidValueList.FieldCategory


                oNewRow("FieldFlag") = objValidValueList.FieldFlag
                oXDtbl.Rows.Add(oNewRow)
            Next

            ' WriteXml writes the entire DataSet, so tables other than FieldsValidValueList that
            ' came from the file are preserved.
            oXDset.WriteXml(strGivenDestinationPath)
            oXDtbl.Dispose()
            oXDset.Dispose()

            Return True

        Catch ex As Exception
            MessageBox.Show("Write XML file failed (SaveValidValueListCollection)." + ControlChars.NewLine + _
                            Err.Description, "Error: " & Err.Number.ToString, _
                         MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        Finally
        End Try

    End Function

    ''' <summary>
    ''' Loads the FieldsValidValueList rows into aReturnList as clsValidValueList objects. A missing
    ''' table, no rows, or no usable rows (unless blnAllowEmpty) returns False after a message.
    ''' </summary>
    Public Function OpenValidValueListTemplate( _
    ByVal strGivenPath As String, _
    ByRef aReturnList As ArrayList, _
    Optional ByVal blnAllowEmpty As Boolean = False) As Boolean

        ' Parsing follows the same pattern as the writers: no resolver, and the reader closed
        ' before any validation.
        Try
            Dim oXDset As New DataSet
            Dim oXDtbl As New DataTable
            Dim oXRow As DataRow

            Dim objValidValueList As clsValidValueList

            Dim xmlText As System.Xml.XmlTextReader = New System.Xml.XmlTextReader(strGivenPath)
            xmlText.XmlResolver = Nothing

            Try
                oXDset.Clear()
                oXDset.ReadXml(xmlText)
                oXDtbl = oXDset.Tables("FieldsValidValueList")
            Finally
                xmlText.Close()
            End Try

            If oXDtbl Is Nothing Then
                Dim strMsg As String = "The template file is invalid." + ControlChars.NewLine + _
                strGivenPath
                MessageBox.Show(strMsg, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            If oXDtbl.Rows.Count = 0 Then
                Dim strMsg As String = "The template file is empty." + ControlChars.NewLine + _
                  strGivenPath
                MessageBox.Show(strMsg, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            ' The caller's list is cleared only after the table checks pass, so an invalid or
            ' empty file leaves the list as it was.
            aReturnList.Clear()

            Dim lngRowIndex As Integer
            For lngRowIndex = 0 To oXDtbl.Rows.Count - 1

                oXRow = oXDtbl.Rows(lngRowIndex)

                ''empty entry
                If oXRow("FieldTableName") Is DBNull.Value Then
                    Continue For
                End If

                If oXRow("FieldName") Is DBNull.Value Then
                    Continue For
                End If

                If Len(oXRow("FieldTableName")) = 0 AndAlso Len(oXRow("FieldName")) = 0 Then
                    Continue For
                End If

                objValidValueList = New clsValidValueList

                objValidValueList.FieldTableName = oXRow("FieldTableName")
                objValidValueList.FieldName = oXRow("FieldName")
                objValidValueList.FieldDataFormat = oXRow("FieldDataFormat")
                objValidValueList.FieldValidValue = oXRow("FieldValidValue")
                objValidValueList.FieldDescription = oXRow("FieldDescription")

                If oXDtbl.Columns.Contains("FieldCategory") = True Then
                    ' ToString turns a DBNull category into an empty string. Files without the
                    ' column leave FieldCategory at its default.
                    objValidValueList.FieldCategory = oXRow("FieldCategory").ToString
                Else
                    ''' ok, will be empty
                End If

                objValidValueList.FieldFlag = oXRow("FieldFlag")
                aReturnList.Add(objValidValueList)
            Next

            ' Files that hold only placeholder rows fail here unless the caller allows an empty
            ' result. In that case True comes back with an empty list.
            If aReturnList.Count = 0 AndAlso Not blnAllowEmpty Then
                Dim strMsg As String = "The template file does not have valid entries." + ControlChars.NewLine + _
                strGivenPath
                MessageBox.Show(strMsg, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, _
                        "Error: " & Err.Number.ToString, _
                     MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Updates one field's entries in place. It removes existing rows for the given table and field
    ''' (and for the original names when a rename is passed), then appends the collection's entries,
    ''' keeping every other field's rows.
    ''' </summary>
    Public Function MergeValidValueListCollection( _
    ByVal aGivenVVLCollection As ArrayList, _
       ByVal blnUsingEmptyTemplate As Boolean, _
       ByVal strGivenDestinationPath As String, _
       ByVal strGivenTableName As String, _
       ByVal strGivenFieldName As String, _
       Optional ByVal strGivenOrigianlTableName As String = "", _
       Optional ByVal strGivenOriginalFieldName As String = "") As Boolean

        ' Tracks whether the destination holds real entries worth keeping. It turns False for a
        ' freshly copied template and for a file that holds only the blank placeholder row.
        Dim blnUsingExistingTemplate As Boolean = True


        If blnUsingEmptyTemplate = True Or Not IO.File.Exists(strGivenDestinationPath) Then
            If MakeCopyFromLatestTemplate_ValiValueList(strGivenDestinationPath) = False Then
                Return False
            End If
            blnUsingExistingTemplate = False
        End If


        ' An empty collection for a new destination resets it to a bare template copy and counts
        ' as success.
        If aGivenVVLCollection.Count = 0 AndAlso blnUsingExistingTemplate = False Then
            If MakeCopyFromLatestTemplate_ValiValueList(strGivenDestinationPath) = False Then
                Return False
            End If
            Return True
        End If
        Dim oXDset As New DataSet
        Dim oXDtbl As New DataTable
        Dim oNewRow As DataRow

        Try

            ' Unlike the save routine, the rows read here are kept and only selectively deleted.
            Dim xmlText As System.Xml.XmlTextReader = New System.Xml.XmlTextReader(strGivenDestinationPath)
            xmlText.XmlResolver = Nothing

            Try
                oXDset.Clear()
                oXDset.ReadXml(xmlText)
                oXDtbl = oXDset.Tables("FieldsValidValueList")
            Finally
                xmlText.Close()
            End Try

            If oXDtbl Is Nothing Then
                MessageBox.Show("Format error." + ControlChars.NewLine + _
          strGivenDestinationPath, "ERROR", _
          MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            If oXDtbl.Rows.Count = 0 Then
                MessageBox.Show("Format error." + ControlChars.NewLine + _
       strGivenDestinationPath, "ERROR", _
          MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' A single row whose table and field names are both empty is the blank template's
            ' placeholder. It is cleared rather than merged, so it doesn't linger beside real
            ' entries.
            If oXDtbl.Rows.Count = 1 Then
                If Len(oXDtbl.Rows(0).Item("FieldTableName").ToString) = 0 AndAlso _
                  Len(oXDtbl.Rows(0).Item("FieldName").ToString) = 0 Then
                    blnUsingExistingTemplate = False
                End If
            End If


            If blnUsingExistingTemplate = True Then

                ' With no original names, only rows for the given table and field are replaced.
                ' Matching ignores case, so "Orders"/"Qty" also removes a row stored as
                ' "ORDERS"/"qty".
                If Len(strGivenOrigianlTableName) = 0 AndAlso _
                   Len(strGivenOriginalFieldName) = 0 Then
                    Dim intRecordCnt As Integer
                    ' The loop runs from the last row to the first, so deleting a row never shifts
                    ' the index of a row still to be visited.
                    For intRecordCnt = oXDtbl.Rows.Count - 1 To 0 Step -1
                        If oXDtbl.Rows(intRecordCnt).Item("FieldTableName").ToString.ToLower = strGivenTableName.ToLower AndAlso _
                           oXDtbl.Rows(intRecordCnt).Item("FieldName").ToString.ToLower = strGivenFieldName.ToLower Then
                            oXDtbl.Rows(intRecordCnt).Delete()
                        End If
                    Next
                Else
                    ' When original names are given (a renamed field), rows under both the new and
                    ' the old names are removed, so no stale entries remain under the old name.
                    Dim intRecordCnt As Integer
                    For intRecordCnt = oXDtbl.Rows.Count - 1 To 0 Step -1
                        If oXDtbl.Rows(intRecordCnt).Item("FieldTableName").ToString.ToLower = strGivenTableName.ToLower AndAlso _
                           oXDtbl.Rows(intRecordCnt).Item("FieldName").ToString.ToLower = strGivenFieldName.ToLower Then
                            oXDtbl.Rows(intRecordCnt).Delete()
                        ElseIf oXDtbl.Rows(intRecordCnt).Item("FieldTableName").ToString.ToLower = strGivenOrigianlTableName.ToLower AndAlso _
                               oXDtbl.Rows(intRecordCnt).Item("FieldName").ToString.ToLower = strGivenOriginalFieldName.ToLower Then
                            oXDtbl.Rows(intRecordCnt).Delete()
                        End If
                    Next

                End If

            Else
                oXDtbl.Rows.Clear()
            End If

            ' Select() with no filter returns only current rows, so deleted rows aren't counted.
            ' If nothing is left and nothing is added, the file is reset to a blank template
            ' instead of being written with zero rows.
            If aGivenVVLCollection.Count = 0 AndAlso oXDtbl.Select().Length = 0 Then
                Return MakeCopyFromLatestTemplate_ValiValueList(strGivenDestinationPath)
            End If

            ' The FieldCategory column is ensured before rows are appended, as in the save
            ' routine, so older files get it added.
            If oXDtbl.Columns.Contains("FieldCategory") = True Then
                ''' ok
            Else
                oXDtbl.Columns.Add("FieldCategory")
            End If

            Dim lngIndex As Integer
            For lngIndex = 0 To aGivenVVLCollection.Count - 1
                Dim objValidValueList As clsValidValueList = _
                 CType(aGivenVVLCollection(lngIndex), clsValidValueList)
                oNewRow = oXDtbl.NewRow
                oNewRow("FieldTableName") = objValidValueList.FieldTableName
                oNewRow("FieldName") = objValidValueList.FieldName
                oNewRow("FieldDataFormat") = objValidValueList.FieldDataFormat
                oNewRow("FieldValidValue") = objValidValueList.FieldValidValue
                oNewRow("FieldDescription") = objValidValueList.FieldDescription

                oNewRow("FieldCategory") = objValidValueList.FieldCategory


                oNewRow("FieldFlag") = objValidValueList.FieldFlag
                oXDtbl.Rows.Add(oNewRow)
            Next

            ' The whole DataSet is written back over the destination, including rows left
            ' untouched by the deletions above.
            oXDset.WriteXml(strGivenDestinationPath)
            oXDtbl.Dispose()
            oXDset.Dispose()

            Return True

        Catch ex As Exception
            MessageBox.Show("Error@[function_MergeValidValueListCollection]." + ControlChars.NewLine + _
                            Err.Description, "Error: " & Err.Number.ToString, _
                         MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        Finally
        End Try

    End Function

    ''' <summary>
    ''' Deletes, case-insensitively, either every row of a table or only the rows matching a table
    ''' and field pair. If that leaves the file with no entries, it becomes a blank template again.
    ''' </summary>
    Public Function RemoveTableAndFieldFromValidValueListTemplateFile( _
    ByVal strGivenTemplateFilePath As String, _
    ByVal strGivenTableName As String, ByVal strGivenFieldName As String, ByVal blnGivenRemoveTableOnly As Boolean) As Boolean

        ' A missing file has nothing to remove, so a blank template is created and the call
        ' succeeds. An empty path makes the copy fail, and the call returns False.
        If Len(strGivenTemplateFilePath) = 0 Or Not IO.File.Exists(strGivenTemplateFilePath) Then
            If MakeCopyFromLatestTemplate_ValiValueList(strGivenTemplateFilePath) = False Then
                Return False
            End If
            ''in this case, no need to process
            Return True
        End If

        Dim oXDset As New DataSet
        Dim oXDtbl As New DataTable

        Try

            Dim xmlText As System.Xml.XmlTextReader = New System.Xml.XmlTextReader(strGivenTemplateFilePath)
            xmlText.XmlResolver = Nothing

            Try
                oXDset.Clear()
                oXDset.ReadXml(xmlText)
                oXDtbl = oXDset.Tables("FieldsValidValueList")
            Finally
                xmlText.Close()
            End Try

            If oXDtbl Is Nothing Then
                MessageBox.Show("Format error." + ControlChars.NewLine + _
          strGivenTemplateFilePath, "ERROR", _
          MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            If oXDtbl.Rows.Count = 0 Then
                MessageBox.Show("Format error." + ControlChars.NewLine + _
       strGivenTemplateFilePath, "ERROR", _
          MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' A file holding only the blank placeholder row has nothing to remove and is returned
            ' unchanged, without rewriting it.
            If oXDtbl.Rows.Count = 1 Then
                If Len(oXDtbl.Rows(0).Item("FieldTableName").ToString) = 0 AndAlso _
                  Len(oXDtbl.Rows(0).Item("FieldName").ToString) = 0 Then
                    Return True
                End If
            End If


            ' In table-only mode the field name is ignored, and every field entry for the table
            ' goes, whatever its field name.
            If blnGivenRemoveTableOnly Then
                Dim intRecordCnt As Integer
                For intRecordCnt = oXDtbl.Rows.Count - 1 To 0 Step -1
                    If oXDtbl.Rows(intRecordCnt).Item("FieldTableName").ToString.ToLower = strGivenTableName.ToLower Then
                        oXDtbl.Rows(intRecordCnt).Delete()
                    End If
                Next
            Else
                Dim intRecordCnt As Integer
                For intRecordCnt = oXDtbl.Rows.Count - 1 To 0 Step -1
                    If oXDtbl.Rows(intRecordCnt).Item("FieldTableName").ToString.ToLower = strGivenTableName.ToLower AndAlso _
                         oXDtbl.Rows(intRecordCnt).Item("FieldName").ToString.ToLower = strGivenFieldName.ToLower Then
                        oXDtbl.Rows(intRecordCnt).Delete()
                    End If
                Next

            End If

            ' If no current rows remain, the file is replaced by the template rather than written
            ' empty. The readers treat a file without rows as a format error.
            If oXDtbl.Select().Length = 0 Then
                Return MakeCopyFromLatestTemplate_ValiValueList(strGivenTemplateFilePath)
            End If

            oXDset.WriteXml(strGivenTemplateFilePath)
            oXDtbl.Dispose()
            oXDset.Dispose()

            Return True

        Catch ex As Exception
            MessageBox.Show("Error@[function_RemoveTableFromValidValueListTemplateFile]." + ControlChars.NewLine + _
                            Err.Description, "Error: " & Err.Number.ToString, _
                         MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        Finally
        End Try

    End Function

    ''' <summary>
    ''' Loads the StatisticsMWUValueList table from StatisticsMWU.xml in the Templates folder and
    ''' hands it back through the ByRef argument, offering a download first if the file is missing.
    ''' </summary>
    Public Function Read_StatisticsMWU( _
    ByRef dtbReturnTable As DataTable) As Boolean

        Try
            Dim strPath As String = g_strApplPath + "\Templates\StatisticsMWU.xml"
            If IO.File.Exists(strPath) = False Then
                MessageBox.Show("The Statistics lookup table (Mann-Whitney-U) file is missing, " + ControlChars.NewLine + _
                               strPath + ControlChars.NewLine + "will download it.", _
                               "ERROR", _
                               MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Dim frmDownpload As New EltaTix.frmDownload

                Dim clsDownloadItem As New EltaTix.clsDownloadItem
                clsDownloadItem.SetValuesByLocalPath(strPath, "")
                frmDownpload.UserSelectedDownloadItem = clsDownloadItem


                frmDownpload.StatusMessage = "The Statistics lookup table (Mann-Whitney-U) file is missing, please download it from our web site."
                frmDownpload.UserURL = gObviroConst.WebUrl_ObviroWebSite
                frmDownpload.ShowDialog()
                If frmDownpload.SuccessfullyDone = False Then
                    MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", _
                               "ERROR", _
                               MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End If

            Dim dset As New DataSet


            Dim xmlText As System.Xml.XmlTextReader = New System.Xml.XmlTextReader(strPath)
            xmlText.XmlResolver = Nothing

            Try
                dset.Clear()
                dset.ReadXml(xmlText)
                ' The returned table still belongs to this DataSet. If the file lacks the table,
                ' the caller's argument is set to Nothing before the check below fails.
                dtbReturnTable = dset.Tables("StatisticsMWUValueList")
            Finally
                xmlText.Close()
            End Try


            If dtbReturnTable Is Nothing Then
                Dim strMsg As String = "The template file is invalid." + ControlChars.NewLine + _
                strPath
                MessageBox.Show(strMsg, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            ' An existing but empty table is also refused. A True return therefore always comes
            ' with at least one row.
            If dtbReturnTable.Rows.Count = 0 Then
                Dim strMsg As String = "The template file is empty." + ControlChars.NewLine + _
                  strPath
                MessageBox.Show(strMsg, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, _
                        "Error: " & Err.Number.ToString, _
                     MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

End Module
End Namespace
