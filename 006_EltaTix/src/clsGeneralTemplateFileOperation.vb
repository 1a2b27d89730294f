' Reads, rewrites and edits XML data files through a DataSet, one table per file:
' "FieldsValidValueList" rows become clsValidValueList items, and "LimitsItem" rows are written
' from a list of limits items. When a destination file is missing or a blank start is asked for, a
' template from the application's Templates folder is copied there first; if that template is
' itself absent, a download dialog is shown before the copy. The save, merge and remove methods
' then read the destination back to get its table layout, change its rows and write the whole
' DataSet over the same path. A file whose only row has an empty table name and field name is
' treated as the blank template. Failures are reported in message boxes and returned as False
' rather than thrown, and string comparisons in this file ignore case.
Option Compare Text

Public Class clsGeneralTemplateFileOperation

    Private m_strGeneralOperationName As String = ""

    ''' <summary>
    ''' Folder of the running executable, taken once when the object is built; both template paths
    ''' are built by appending "\Templates\..." to it.
    ''' </summary>
    Private strApplPath As String = System.IO.Path.GetDirectoryName(Application.ExecutablePath)

    ''' <summary>
    ''' Loads the file at strGivenPath into aReturnList, one clsValidValueList per usable row, and
    ''' returns True on success. A missing table, a table with zero rows, any exception, or no
    ''' usable rows (unless blnGivenEmptyListIsAccpted is True) all give a message box and False.
    ''' </summary>
    Public Function OpenGeneralValidValueListCollection(ByVal strGivenPath As String, ByRef aReturnList As ArrayList, Optional ByVal blnGivenEmptyListIsAccpted As Boolean = False) As Boolean

        Dim TempDataSet As System.Data.DataSet
        Dim NewDataRow As System.Data.DataRow
        Dim TempDatatable As System.Data.DataTable
        Dim i As Int32
        Dim TempItem As clsValidValueList
        Dim xmlreader As System.Xml.XmlTextReader

        Dim CompanyInfoError As Exception

        Try

            TempDataSet = New System.Data.DataSet
            TempDatatable = New System.Data.DataTable
            xmlreader = New System.Xml.XmlTextReader(strGivenPath)
            ' External resources named inside the XML are not resolved while reading.
            xmlreader.XmlResolver = Nothing
            TempDataSet.Clear()
            TempDataSet.ReadXml(xmlreader)
            TempDatatable = TempDataSet.Tables("FieldsValidValueList")
            ' The reader is closed before the checks below, so the early returns do not leave the
            ' file open.
            xmlreader.Close()
            If TempDatatable Is Nothing = True Then
                MessageBox.Show("The template file is invalid." + vbCrLf + strGivenPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            If TempDatatable.Rows.Count = 0 Then
                MessageBox.Show("The template file is empty." + vbCrLf + strGivenPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            ' The caller's list is cleared only after the table checks pass, so those two early
            ' failures leave it as it was.
            aReturnList.Clear()
            For i = 0 To TempDatatable.Rows.Count - 1
                NewDataRow = TempDatatable.Rows(i)
                ' A row is skipped if FieldTableName or FieldName is DBNull, or if both are empty
                ' strings; a row such as ("Samples", "") has one name filled in and is kept.
                If IsDBNull(NewDataRow("FieldTableName")) Then

                Else
                    If IsDBNull(NewDataRow("FieldName")) Then

                    Else
                        If Len(NewDataRow("FieldTableName")) = 0 AndAlso Len(NewDataRow("FieldName")) = 0 Then

                        Else
                            TempItem = New clsValidValueList
                            TempItem.FieldTableName = NewDataRow("FieldTableName")
                            TempItem.FieldName = NewDataRow("FieldName")
                            ' These columns are read without a presence check, so a file lacking
                            ' any of them throws and ends in the Catch with False.
                            TempItem.FieldDataFormat = NewDataRow("FieldDataFormat")
                            TempItem.FieldValidValue = NewDataRow("FieldValidValue")
                            TempItem.FieldDescription = NewDataRow("FieldDescription")
                            ' FieldCategory is optional: files without that column, or rows where
                            ' it is DBNull, load with the item's category left untouched.
                            If TempDatatable.Columns.Contains("FieldCategory") AndAlso Not IsDBNull(NewDataRow("FieldCategory")) Then
                                TempItem.FieldCategory = NewDataRow("FieldCategory")
                            End If
                            TempItem.FieldFlag = NewDataRow("FieldFlag")
                            aReturnList.Add(TempItem)
                        End If
                    End If
                End If
            Next
            ' With blnGivenEmptyListIsAccpted True, a file whose rows were all skipped returns
            ' True with an empty list.
            If aReturnList.Count = 0 Then
                If blnGivenEmptyListIsAccpted = False Then
                    MessageBox.Show("The template file does not have valid entries." + vbCrLf + strGivenPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
            End If
            Return True

        Catch ex As Exception

            CompanyInfoError = ex
            If xmlreader IsNot Nothing Then xmlreader.Close()
            ' Err is filled in from the caught exception, so its description and number describe
            ' that failure.
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False

        End Try
    End Function
    ''' <summary>
    ''' Copies the bundled valid-value-list template over strGivenDestinationPath and returns True
    ''' once the copy succeeds. The save, merge and remove methods call it to create a file with the
    ''' expected layout, or to reset one to blank.
    ''' </summary>
    Public Function MakeCopyFromLatestTemplate_ValiValueList(ByVal strGivenDestinationPath As String) As Boolean

        Dim strSourcePath As String

        Try


            strSourcePath = strApplPath + "\Templates\ValidValueListTemplate.xml"

            ' When the template is absent, the user is sent through frmDownload with the
            ' template's local path as the download target; only a dialog that reports success
            ' lets the copy below run.
            If System.IO.File.Exists(strSourcePath) = False Then
                MessageBox.Show("XML template for Valid Value List is missing, " + vbCrLf + strSourcePath + vbCrLf + "will download it.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Dim newfrmdownload As New frmDownload
                Dim itemfrmdownload As New clsDownloadItem
                itemfrmdownload.SetValuesByLocalPath(strSourcePath, "")
                newfrmdownload.UserSelectedDownloadItem = itemfrmdownload
                newfrmdownload.StatusMessage = "XML template for Valid Value List (xml file) is missing, please download it from our web site."
                newfrmdownload.UserURL = g_strObviroSiteUrl
                newfrmdownload.ShowDialog()
                If newfrmdownload.SuccessfullyDone() = False Then
                    MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End If


            ' The third argument allows overwriting, so any existing destination file is replaced
            ' by the template.
            System.IO.File.Copy(strSourcePath, strGivenDestinationPath, True)
            Return True


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Replaces every entry in strGivenDestinationPath with the items in aGivenVVLCollection,
    ''' keeping the table layout already in that file. Each element is cast to clsValidValueList, so
    ''' any other type throws and ends in the inner Catch with False.
    ''' </summary>
    Public Function SaveValidValueListCollection(ByVal aGivenVVLCollection As ArrayList, ByVal blnUsingEmptyTemplate As Boolean, ByVal strGivenDestinationPath As String) As Boolean

        ' Creates the destination from the template when a blank start is asked for or no file
        ' exists yet, so the read below always finds a file.
        If blnUsingEmptyTemplate = True Or System.IO.File.Exists(strGivenDestinationPath) = False Then
            If MakeCopyFromLatestTemplate_ValiValueList(strGivenDestinationPath) = False Then
                Return False
            End If
        End If

        ' An empty collection leaves the destination as the blank template.
        If aGivenVVLCollection.Count = 0 Then
            Return MakeCopyFromLatestTemplate_ValiValueList(strGivenDestinationPath)
        End If

        Dim TempDataSet As New System.Data.DataSet
        Dim NewDataRow As System.Data.DataRow
        Dim TempDatatable As New System.Data.DataTable


        Try

            Dim i As Int32
            Dim xmlreader As System.Xml.XmlTextReader
            Dim TempItem As clsValidValueList
            Dim UpdateInfoError As Exception
            Try
                xmlreader = New System.Xml.XmlTextReader(strGivenDestinationPath)
                xmlreader.XmlResolver = Nothing
                TempDataSet.Clear()
                TempDataSet.ReadXml(xmlreader)
                TempDatatable = TempDataSet.Tables("FieldsValidValueList")
                xmlreader.Close()
                If TempDatatable Is Nothing Then
                    MessageBox.Show("Format error." + vbCrLf + strGivenDestinationPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                End If
                ' A file with zero rows is rejected, so the template copied above must hold at
                ' least one row for a first save to work.
                If TempDatatable.Rows.Count = 0 Then
                    MessageBox.Show("Format error." + vbCrLf + strGivenDestinationPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                End If

                ' Clearing the rows drops the old entries and the template's row but keeps the
                ' columns, which the new rows below take their layout from.
                TempDatatable.Rows.Clear()
                For i = 0 To aGivenVVLCollection.Count - 1
                    TempItem = aGivenVVLCollection(i)
                    NewDataRow = TempDatatable.NewRow
                    NewDataRow("FieldTableName") = TempItem.FieldTableName
                    NewDataRow("FieldName") = TempItem.FieldName
                    NewDataRow("FieldDataFormat") = TempItem.FieldDataFormat
                    NewDataRow("FieldValidValue") = TempItem.FieldValidValue
                    NewDataRow("FieldDescription") = TempItem.FieldDescription
                    ' No FieldCategory column is added here, so the destination file must already
                    ' have one or this assignment throws.
                    NewDataRow("FieldCategory") = TempItem.FieldCategory
                    NewDataRow("FieldFlag") = TempItem.FieldFlag
                    TempDatatable.Rows.Add(NewDataRow)
                Next
                ' The whole DataSet, including any other tables read from the file, is written
                ' back over the same path.
                TempDataSet.WriteXml(strGivenDestinationPath)
                TempDatatable.Dispose()
                TempDataSet.Dispose()
                Return True

            Catch ex As Exception
                UpdateInfoError = ex
                If xmlreader IsNot Nothing Then xmlreader.Close()
                MessageBox.Show("Error in [function_SaveValidValueListCollection]" + vbCrLf + Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End Try
        Finally
        End Try
    End Function
    ''' <summary>
    ''' Replaces the entries for one table and field pair in strGivenDestinationPath with
    ''' aGivenVVLCollection, keeping rows for every other pair. When an original table or field name
    ''' is given, rows under the original pair are removed too, so a renamed field does not keep its
    ''' old entries.
    ''' </summary>
    Public Function MergeValidValueListCollection(ByVal aGivenVVLCollection As ArrayList, ByVal blnUsingEmptyTemplate As Boolean, ByVal strGivenDestinationPath As String, ByVal strGivenTableName As String, ByVal strGivenFieldName As String, Optional ByVal strGivenOrigianlTableName As String = "", Optional ByVal strGivenOriginalFieldName As String = "") As Boolean

        ' Stays True while the file holds real entries that must be filtered by name; it becomes
        ' False when the file was just copied from the template or holds only the blank row, and
        ' then all rows are cleared instead.
        Dim NeedToRemoveTemplateRecord As Boolean = True

        If blnUsingEmptyTemplate = True Or System.IO.File.Exists(strGivenDestinationPath) = False Then
            If MakeCopyFromLatestTemplate_ValiValueList(strGivenDestinationPath) = False Then
                Return False
            End If
            NeedToRemoveTemplateRecord = False
        End If

        ' An empty collection for a new destination leaves it as the blank template.
        If aGivenVVLCollection.Count = 0 AndAlso NeedToRemoveTemplateRecord = False Then
            Return MakeCopyFromLatestTemplate_ValiValueList(strGivenDestinationPath)
        End If

        Dim TempDataSet As New System.Data.DataSet
        Dim NewDataRow As System.Data.DataRow
        Dim TempDatatable As New System.Data.DataTable


        Try

            Dim i As Int32
            Dim xmlreader As System.Xml.XmlTextReader
            Dim TempItem As clsValidValueList
            Dim UpdateInfoError As Exception
            Try
                xmlreader = New System.Xml.XmlTextReader(strGivenDestinationPath)
                xmlreader.XmlResolver = Nothing
                TempDataSet.Clear()
                TempDataSet.ReadXml(xmlreader)
                TempDatatable = TempDataSet.Tables("FieldsValidValueList")
                xmlreader.Close()
                If TempDatatable Is Nothing Then
                    MessageBox.Show("Format error." + vbCrLf + strGivenDestinationPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                End If
                If TempDatatable.Rows.Count = 0 Then
                    MessageBox.Show("Format error." + vbCrLf + strGivenDestinationPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                End If

                ' The blank template is recognised as exactly one row whose table and field names
                ' are both empty; a DBNull value converts to an empty string here and counts as
                ' empty.
                If TempDatatable.Rows.Count = 1 Then
                    If Len(TempDatatable.Rows(0).Item("FieldTableName").ToString) = 0 AndAlso Len(TempDatatable.Rows(0).Item("FieldName").ToString) = 0 Then
                        NeedToRemoveTemplateRecord = False
                    End If
                End If
                Dim j As Int32
                ' Rows are compared case-insensitively: an existing ("Samples", "pH") row matches
                ' a given "samples" and "PH" and is deleted.
                If NeedToRemoveTemplateRecord = True Then
                    If Len(strGivenOrigianlTableName) = 0 AndAlso Len(strGivenOriginalFieldName) = 0 Then
                        ' Walking from the last row to the first keeps the indexes of rows not yet
                        ' visited valid if Delete takes a row out of the collection.
                        For j = TempDatatable.Rows.Count - 1 To 0 Step -1
                            If TempDatatable.Rows(j).Item("FieldTableName").ToString.ToLower = strGivenTableName.ToLower() AndAlso TempDatatable.Rows(j).Item("FieldName").ToString.ToLower = strGivenFieldName.ToLower() Then
                                TempDatatable.Rows(j).Delete()
                                Continue For
                            Else

                            End If
                        Next
                    Else
                        'Table name and field name could be changed.
                        For j = TempDatatable.Rows.Count - 1 To 0 Step -1
                            ' Example: renaming field "Temp" to "Temperature" in table "Samples"
                            ' deletes rows under both Samples/Temperature and Samples/Temp before
                            ' the new items are appended. If only one original name is given, the
                            ' other one is compared against an empty string.
                            If TempDatatable.Rows(j).Item("FieldTableName").ToString.ToLower = strGivenTableName.ToLower() AndAlso TempDatatable.Rows(j).Item("FieldName").ToString.ToLower = strGivenFieldName.ToLower() Then
                                TempDatatable.Rows(j).Delete()
                                Continue For
                            Else
                                If TempDatatable.Rows(j).Item("FieldTableName").ToString.ToLower = strGivenOrigianlTableName.ToLower() AndAlso TempDatatable.Rows(j).Item("FieldName").ToString.ToLower = strGivenOriginalFieldName.ToLower() Then
                                    TempDatatable.Rows(j).Delete()
                                    Continue For
                                Else
                                    Continue For
                                End If
                            End If
                        Next
                    End If

                Else
                    ' Clearing here drops the copied template or its blank row, so the result
                    ' holds only the new items.
                    TempDatatable.Rows.Clear()
                End If

                ' Select() returns only rows that are not deleted. When nothing is left and
                ' nothing is to be added, the template is copied back instead of writing a
                ' zero-row table, which the other readers in this class reject as a format error.
                If aGivenVVLCollection.Count = 0 AndAlso TempDatatable.Select().Length = 0 Then
                    Return MakeCopyFromLatestTemplate_ValiValueList(strGivenDestinationPath)
                End If

                ' Older files without FieldCategory get the column here, so the category of each
                ' new item can be stored.
                If TempDatatable.Columns.Contains("FieldCategory") = True Then

                Else
                    TempDatatable.Columns.Add("FieldCategory")
                End If

                ' New rows are appended after the rows kept above, so the given pair's entries end
                ' up at the end of the file.
                For j = 0 To aGivenVVLCollection.Count - 1
                    TempItem = aGivenVVLCollection(j)
                    NewDataRow = TempDatatable.NewRow
                    NewDataRow("FieldTableName") = TempItem.FieldTableName
                    NewDataRow("FieldName") = TempItem.FieldName
                    NewDataRow("FieldDataFormat") = TempItem.FieldDataFormat
                    NewDataRow("FieldValidValue") = TempItem.FieldValidValue
                    NewDataRow("FieldDescription") = TempItem.FieldDescription
                    NewDataRow("FieldCategory") = TempItem.FieldCategory
                    NewDataRow("FieldFlag") = TempItem.FieldFlag
                    TempDatatable.Rows.Add(NewDataRow)
                Next
                TempDataSet.WriteXml(strGivenDestinationPath)
                TempDatatable.Dispose()
                TempDataSet.Dispose()
                Return True

            Catch ex As Exception
                UpdateInfoError = ex
                If xmlreader IsNot Nothing Then xmlreader.Close()
                MessageBox.Show("Error@[function_MergeValidValueListCollection]." + vbCrLf + Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End Try
        Finally
        End Try

    End Function
    ''' <summary>
    ''' Deletes from the file every row for strGivenTableName, or only the rows matching both
    ''' strGivenTableName and strGivenFieldName when blnGivenRemoveTableOnly is False. A missing
    ''' file is replaced by the template and counts as success, since there is nothing to remove.
    ''' </summary>
    Public Function RemoveTableAndFieldFromValidValueListTemplateFile(ByVal strGivenTemplateFilePath As String, ByVal strGivenTableName As String, ByVal strGivenFieldName As String, ByVal blnGivenRemoveTableOnly As Boolean) As Boolean
        If Len(strGivenTemplateFilePath) = 0 Or System.IO.File.Exists(strGivenTemplateFilePath) = False Then
            If MakeCopyFromLatestTemplate_ValiValueList(strGivenTemplateFilePath) = False Then
                Return False
            End If
            Return True
        End If

        Dim TempDataSet As New System.Data.DataSet
        Dim TempDatatable As New System.Data.DataTable
        Dim xmlreader As System.Xml.XmlTextReader


        Try

            Dim j As Int32
            xmlreader = New System.Xml.XmlTextReader(strGivenTemplateFilePath)
            xmlreader.XmlResolver = Nothing
            TempDataSet.Clear()
            TempDataSet.ReadXml(xmlreader)
            TempDatatable = TempDataSet.Tables("FieldsValidValueList")
            xmlreader.Close()
            If TempDatatable Is Nothing Then
                MessageBox.Show("Format error." + vbCrLf + strGivenTemplateFilePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
            If TempDatatable.Rows.Count = 0 Then
                MessageBox.Show("Format error." + vbCrLf + strGivenTemplateFilePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
            ' A file holding only the blank template row has nothing to remove, so it is left
            ' unwritten and True is returned.
            If TempDatatable.Rows.Count = 1 Then
                If Len(TempDatatable.Rows(0).Item("FieldTableName").ToString) = 0 AndAlso Len(TempDatatable.Rows(0).Item("FieldName").ToString) = 0 Then
                    Return True
                End If
            End If
            If blnGivenRemoveTableOnly = True Then
                ' Table-only removal ignores the field name: each row whose table name matches, in
                ' any letter case, is deleted.
                For j = TempDatatable.Rows.Count - 1 To 0 Step -1
                    If TempDatatable.Rows(j).Item("FieldTableName").ToString.ToLower = strGivenTableName.ToLower() Then
                        TempDatatable.Rows(j).Delete()
                        Continue For
                    Else
                        Continue For
                    End If
                Next
            Else

                For j = TempDatatable.Rows.Count - 1 To 0 Step -1
                    If TempDatatable.Rows(j).Item("FieldTableName").ToString.ToLower = strGivenTableName.ToLower() AndAlso TempDatatable.Rows(j).Item("FieldName").ToString.ToLower = strGivenFieldName.ToLower() Then
                        TempDatatable.Rows(j).Delete()
                        Continue For
                    Else
                        Continue For
                    End If
                Next
            End If
            ' If the deletions emptied the table, the template is copied back so the file keeps
            ' one readable row rather than being written with none.
            If TempDatatable.Select().Length = 0 Then
                Return MakeCopyFromLatestTemplate_ValiValueList(strGivenTemplateFilePath)
            End If
            TempDataSet.WriteXml(strGivenTemplateFilePath)
            TempDatatable.Dispose()
            TempDataSet.Dispose()
            Return True
        Catch ex As Exception
            If xmlreader IsNot Nothing Then xmlreader.Close()
            MessageBox.Show("Error@[function_RemoveTableFromValidValueListTemplateFile]." + vbCrLf + Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        Finally
        End Try
    End Function
    ''' <summary>
    ''' Copies the bundled limits template over strGivenDestinationPath, following the same
    ''' download-then-copy path as the valid-value-list template copy.
    ''' </summary>
    Public Function MakeCopyFromTemplate_LimitsSingle(ByVal strGivenDestinationPath As String) As Boolean

        Dim strSourcePath As String

        Try


            strSourcePath = strApplPath + "\Templates\StandardLimits.xml"


            If System.IO.File.Exists(strSourcePath) = False Then
                MessageBox.Show("XML template for Standards / Limits is missing, " + vbCrLf + strSourcePath + vbCrLf + "will download it.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Dim newfrmdownload As New frmDownload
                Dim itemfrmdownload As New clsDownloadItem
                itemfrmdownload.SetValuesByLocalPath(strSourcePath, "")
                newfrmdownload.UserSelectedDownloadItem = itemfrmdownload
                newfrmdownload.StatusMessage = "Standards / Limits template (xml file) is missing, please download it from our web site."
                newfrmdownload.UserURL = g_strObviroSiteUrl
                newfrmdownload.ShowDialog()
                If newfrmdownload.SuccessfullyDone() = False Then
                    MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End If


            System.IO.File.Copy(strSourcePath, strGivenDestinationPath, True)
            Return True


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Overwrites the "LimitsItem" rows in strGivenDestinationPath with one row per element of
    ''' IndividualLimitsItem. Elements are reached by late binding, so each must expose the nine
    ''' properties read below.
    ''' </summary>
    Public Function SaveLimitsGroupSingle(ByVal IndividualLimitsItem As ArrayList, ByVal blnUsingEmptyTemplate As Boolean, ByVal strGivenDestinationPath As String) As Boolean

        If blnUsingEmptyTemplate = True Or System.IO.File.Exists(strGivenDestinationPath) = False Then
            If MakeCopyFromTemplate_LimitsSingle(strGivenDestinationPath) = False Then
                Return False
            End If
        End If

        ' An empty list is refused, and by this point a missing or blank destination has already
        ' been replaced by the template.
        If IndividualLimitsItem.Count = 0 Then
            MessageBox.Show("Limits Group is empty.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        ' The reader is created outside the Try, so a failure here is not caught by this method.
        Dim xmlreader = New System.Xml.XmlTextReader(strGivenDestinationPath)
        xmlreader.XmlResolver = Nothing
        Dim TempDataSet As New System.Data.DataSet
        Dim NewDataRow As System.Data.DataRow
        Dim TempDatatable As New System.Data.DataTable

        Try

            TempDataSet.Clear()
            TempDataSet.ReadXml(xmlreader)
            TempDatatable = TempDataSet.Tables("LimitsItem")
            xmlreader.Close()
            ' Only a missing table is rejected; unlike the valid-value-list methods, a table with
            ' zero rows is accepted.
            If TempDatatable Is Nothing Then
                MessageBox.Show("Format error." + vbCrLf + strGivenDestinationPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            TempDatatable.Rows.Clear()
            Dim j As Int32
            For j = 0 To IndividualLimitsItem.Count - 1
                NewDataRow = TempDatatable.NewRow
                ' Every property is converted with ToString, so a property that is Nothing throws
                ' and ends in the Catch with False.
                NewDataRow("RegulationName") = IndividualLimitsItem(j).RegulationName.ToString
                NewDataRow("ParameterName") = IndividualLimitsItem(j).ParameterName.ToString
                NewDataRow("ParameterCas") = IndividualLimitsItem(j).ParameterCas.ToString
                NewDataRow("LimitsValue") = IndividualLimitsItem(j).LimitsValue.ToString
                NewDataRow("LimitsMedium") = IndividualLimitsItem(j).LimitsMedium.ToString
                NewDataRow("LimitsUnit") = IndividualLimitsItem(j).LimitsUnit.ToString
                NewDataRow("LimitsQualifier") = IndividualLimitsItem(j).LimitsQualifier.ToString
                NewDataRow("LimitsStatus") = IndividualLimitsItem(j).LimitsStatus.ToString
                NewDataRow("LimitsComments") = IndividualLimitsItem(j).LimitsComments.ToString
                TempDatatable.Rows.Add(NewDataRow)
            Next
            ' The file is written before AcceptChanges, so the written rows are the ones added
            ' above.
            TempDataSet.WriteXml(strGivenDestinationPath)
            TempDatatable.AcceptChanges()
            TempDataSet.AcceptChanges()
            TempDataSet.Dispose()
            Return True

        Catch ex As Exception
            ' The reader is closed here too for failures that occur before it is closed above.
            xmlreader.Close()
            MessageBox.Show("Error @ [Function_SaveLimitsGroupSingle]" + vbCrLf + Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False

        End Try

    End Function
End Class
