' Checks that the XML template files used by the program can be loaded into a DataSet and contain
' a non-empty table with the expected element name, and copies bundled templates into place when
' one is missing. Each proofreading function opens its file with an XmlTextReader and lets
' DataSet.ReadXml infer tables from the elements. It then looks up one table by name and reports
' problems to the user in message boxes. The valid-value-list readers also turn rows into
' clsValidValueList objects, returning the lists and the results of their consistency checks
' through ByRef arguments. ProofReadingFieldDefinationTemplate ties the parts together: when its
' file is absent it asks the user, calls a MakeCopyFromLatestTemplate function chosen by table
' name, and can then run the general field-definition check on the copied file.
Option Compare Text
Option Explicit On

Imports System.IO

Imports System.Xml

''' <summary>
''' The module has no fields, so every function opens, reads and closes its own reader and DataSet,
''' and calls do not depend on each other's order.
''' </summary>
Module modPreReadXML

    '--------------------------------------------------------------------------------------------------------------------------
    '   PROOF READING XML File
    '--------------------------------------------------------------------------------------------------------------------------

    Public Function ProofReadingParametersGroup(ByVal strGivenGroupPath As String) As Boolean
        ' Returns True only when the file exists, parses, and yields a Parameter table with at
        ' least one row. Each failure shows a message box and returns False, except the marker
        ' string below, which fails without a message.
        Dim xmlRead As XmlTextReader
        Dim ds As DataSet
        Dim dt As DataTable

        ' Option Compare Text makes this comparison ignore case, so any casing of the marker
        ' returns False before the file system is touched.
        If strGivenGroupPath = "Empty, error!" Then
            ProofReadingParametersGroup = False
            Return ProofReadingParametersGroup
        End If

        ' Checking existence first gives a message that names the path, instead of the generic
        ' reader-failure message raised in the Catch block.
        If File.Exists(strGivenGroupPath) = False Then
            MessageBox.Show("Parameter list template path is invalid." & vbCrLf & strGivenGroupPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ProofReadingParametersGroup = False
            Return ProofReadingParametersGroup
        End If

        xmlRead = New XmlTextReader(strGivenGroupPath)
        ' With no resolver, the reader does not fetch external DTDs or entities that the file
        ' refers to, so parsing uses only the file's own content.
        xmlRead.XmlResolver = Nothing

        ds = New DataSet
        dt = New DataTable

        Try
            ds.Clear()
            ' ReadXml infers the schema from the document. Each element that repeats or has child
            ' elements becomes a DataTable named after that element, so records written as
            ' Parameter elements end up in ds.Tables("Parameter").
            ds.ReadXml(xmlRead)
            ' The indexer returns Nothing when no table of that name was inferred, and the next
            ' check turns that into a format message instead of an exception.
            dt = ds.Tables("Parameter")
            ' The rows are now held in the DataSet, so the file is released before the checks that
            ' follow.
            xmlRead.Close()

            If dt Is Nothing Then
                MessageBox.Show("Parameter list template file format is invalid." & vbCrLf & strGivenGroupPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ProofReadingParametersGroup = False
                Exit Function
            ElseIf dt.Rows.Count < 1 Then
                MessageBox.Show("Parameter list template file format is invalid." & vbCrLf & strGivenGroupPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ProofReadingParametersGroup = False
                Exit Function
            End If

            ds.Dispose()

            ProofReadingParametersGroup = True
        Catch ex As Exception
            ' Inside a Catch block the VB Err object reflects the caught exception, so
            ' Err.Description and Err.Number report it in the older error-object style.
            MessageBox.Show("Parameter list XML reader failed." & vbCrLf & Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            ProofReadingParametersGroup = False
            xmlRead.Close()
        End Try

    End Function

    ''' <summary>
    ''' Runs the same checks as ProofReadingParametersGroup, but for a table named Location and with
    ''' error icons on the messages.
    ''' </summary>
    Public Function ProofReadingLocationsGroup(ByVal strGivenGroupPath As String) As Boolean
        Dim xmlRead As XmlTextReader
        Dim ds As DataSet
        Dim dt As DataTable

        ' The same case-insensitive marker as in ProofReadingParametersGroup; it returns False
        ' without a message.
        If strGivenGroupPath = "Empty, error!" Then
            ProofReadingLocationsGroup = False
            Exit Function
        End If

        If File.Exists(strGivenGroupPath) = False Then
            MessageBox.Show("Location list template path is invalid." & vbCrLf & strGivenGroupPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ProofReadingLocationsGroup = False
            Exit Function
        End If

        xmlRead = New XmlTextReader(strGivenGroupPath)
        xmlRead.XmlResolver = Nothing

        ds = New DataSet
        dt = New DataTable

        Try
            ds.Clear()
            ds.ReadXml(xmlRead)
            ' Location must match the repeated element name. Under ReadXml's inference a different
            ' element name, such as Locations, leaves this lookup as Nothing.
            dt = ds.Tables("Location")


            If dt Is Nothing Then
                MessageBox.Show("Location list XML file format is invalid." & vbCrLf & strGivenGroupPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ProofReadingLocationsGroup = False
                Exit Function
            ElseIf dt.Rows.Count < 1 Then
                MessageBox.Show("Location list XML file format is invalid." & vbCrLf & strGivenGroupPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ProofReadingLocationsGroup = False
                Exit Function
            End If

            ProofReadingLocationsGroup = True
        Catch ex As Exception
            MessageBox.Show("Location list XML reader failed." & vbCrLf & Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            ProofReadingLocationsGroup = False
        Finally
            ds.Dispose()
            xmlRead.Close()
        End Try

    End Function


    Public Function ProofReadingGeneralFieldDefinationTemplate(ByVal strGivenGroupPath As String) As Boolean
        ' Checks a field-definition template that must yield a FieldsDefinationAndSelection table
        ' with rows. The same function runs as the optional format check at the end of
        ' ProofReadingFieldDefinationTemplate.
        Dim xmlRead As XmlTextReader
        Dim ds As DataSet
        Dim dt As DataTable

        ' Len returns 0 for both an empty string and Nothing, so a missing argument is reported
        ' here instead of reaching File.Exists.
        If Len(strGivenGroupPath) = 0 Then
            MessageBox.Show("Field definition template path is empty." & vbCrLf & strGivenGroupPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ProofReadingGeneralFieldDefinationTemplate = False
            Exit Function
        End If

        If File.Exists(strGivenGroupPath) = False Then
            MessageBox.Show("Field definition template path is invalid." & vbCrLf & strGivenGroupPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ProofReadingGeneralFieldDefinationTemplate = False
            Exit Function
        End If

        xmlRead = New XmlTextReader(strGivenGroupPath)
        xmlRead.XmlResolver = Nothing

        ds = New DataSet
        dt = New DataTable
        Try
            ds.Clear()
            ds.ReadXml(xmlRead)
            ' The table name is spelled as it appears in the template's element names. This is the
            ' same name that ProofReadingTemplateFileAsVVLOrTFD uses to recognise a
            ' field-definition template.
            dt = ds.Tables("FieldsDefinationAndSelection")


            If dt Is Nothing Then
                MessageBox.Show("Field definition template XML file format is invalid." & vbCrLf & strGivenGroupPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ProofReadingGeneralFieldDefinationTemplate = False
                Exit Function
            ElseIf dt.Rows.Count < 1 Then
                MessageBox.Show("Field definition template XML file format is invalid." & vbCrLf & strGivenGroupPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ProofReadingGeneralFieldDefinationTemplate = False
                Exit Function
            End If

            ProofReadingGeneralFieldDefinationTemplate = True
        Catch ex As Exception
            ' Only the exception text is shown here, without a prefix naming the template, unlike
            ' the group checks above.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            ProofReadingGeneralFieldDefinationTemplate = False
        Finally
            ds.Dispose()
            xmlRead.Close()
        End Try

    End Function

    Public Function ProofReadingFieldDefinationTemplate(ByVal strGivenGroupPath As String, ByVal strGivenTFDT As String, ByVal blnUserRequestForceFormatChecking As Boolean) As Boolean
        ' Makes sure a field-definition template is present at strGivenGroupPath, offering to copy
        ' a default one chosen by the table name in strGivenTFDT. It returns the result of the
        ' optional format check, or True when no check is requested.
        Dim blnValue As Boolean
        Try
            ' Or evaluates both sides, but File.Exists returns False for an empty string rather
            ' than throwing, so an empty path simply takes this branch.
            If Len(strGivenGroupPath) = 0 Or File.Exists(strGivenGroupPath) = False Then
                ' Answering No ends the call with False and skips both the copy and the format
                ' check.
                If MessageBox.Show("Field definition template file is missing, do you want to use the system default?", "ERROR", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                    blnValue = False
                    GoTo UnantipicatedExit
                End If

                ' Select Case follows Option Compare Text, so each case label matches in any
                ' casing. For example, "tbldata_user" and "TBLDATA_USER" both reach the Data
                ' template, and "TBLLOCATION_USER" still matches the mixed-case "tblLocation_User"
                ' label.
                Select Case strGivenTFDT.ToUpper
                    Case "tData".ToUpper, "tblData".ToUpper, "tblData_User".ToUpper, "Data".ToUpper
                        blnValue = MakeCopyFromLatestTemplate_EPIPHINY_Data(strGivenGroupPath)
                    Case "tblLocation_User"
                        blnValue = MakeCopyFromLatestTemplate_EPIPHINY_Location(strGivenGroupPath)
                    Case "tblLayer_User"
                        blnValue = MakeCopyFromLatestTemplate_EPIPHINY_Layer(strGivenGroupPath)
                    Case "tblLimits"
                        blnValue = MakeCopyFromLatestTemplate_EPIPHINY_Limits(strGivenGroupPath)
                    Case "tblValidValueList"
                        blnValue = MakeCopyFromLatestTemplate_EPIPHINY_VVL(strGivenGroupPath)
                    ' Any other table name has no default template. The call then fails without a
                    ' further message, even though the user agreed to use the default.
                    Case Else
                        blnValue = False
                End Select

                ' Stops before the format check when the copy failed. If the path was empty,
                ' File.Copy throws, the copy function catches that and returns False, and the call
                ' ends here.
                If blnValue = False Then
                    blnValue = False
                    GoTo UnantipicatedExit
                End If

            End If

            '    Proof Reading of the FDT is supported here now, if the following flag is turned on
            If blnUserRequestForceFormatChecking = True Then
                ' The format check reads the file now at the path, so a template copied a moment
                ' ago is checked as well.
                blnValue = ProofReadingGeneralFieldDefinationTemplate(strGivenGroupPath)
            Else
                ' Without the flag, only presence is confirmed, either as found or after a
                ' successful copy; the file's content is never opened.
                blnValue = True
            End If

' The label sits at the end of the Try block. GoTo jumps here to skip the remaining steps while
' keeping blnValue as it was last set.
UnantipicatedExit:

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            blnValue = False
        End Try

        ' The single return point covers the early exits, the normal path and the Catch path.
        Return blnValue
    End Function


    Public Function ProofReadingValidValueList(ByVal strGivenTemplatePath As String, ByRef blnReturnMultipleTableFields As Boolean, Optional ByVal blnReturnPairs As Boolean = False, Optional ByRef aRetunrPair As ArrayList = Nothing, Optional ByRef aRetunrSimpleWholeList As ArrayList = Nothing) As Boolean
        ' Reads a FieldsValidValueList table and builds two lists. aRetunrSimpleWholeList holds
        ' one entry per complete row. aRetunrPair holds one entry per distinct table/field
        ' combination, each with the value "[table].[field]". blnReturnMultipleTableFields reports
        ' whether more than one combination occurs. When blnReturnPairs is False, the function
        ' returns True as soon as a second combination appears.
        Dim xmlRead As XmlTextReader
        Dim ds As DataSet
        Dim dr As DataRow
        Dim dt As DataTable
        Dim i As Integer, j As Integer
        Dim blnFirstLine As Boolean
        Dim strFieldTableName As String
        Dim strFieldName As String
        Dim strFieldValidValue As String
        Dim bValidValueListPair As EltaTix.clsValidValueList = Nothing
        Dim aValidValueListPair As EltaTix.clsValidValueList = Nothing
        Dim bValidValueListSimple As EltaTix.clsValidValueList = Nothing

        ' The reader is created before the Try block, unlike in the two action-file readers below.
        xmlRead = New XmlTextReader(strGivenTemplatePath)
        xmlRead.XmlResolver = Nothing

        ds = New DataSet
        dt = New DataTable
        Try
            ds.Clear()
            ds.ReadXml(xmlRead)
            dt = ds.Tables("FieldsValidValueList")
            xmlRead.Close()

            If dt Is Nothing Then
                MessageBox.Show("Invalid template format: " & strGivenTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ProofReadingValidValueList = False
                Exit Function
            ElseIf dt.Rows.Count = 0 Then
                MessageBox.Show("Empty file: " & strGivenTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ProofReadingValidValueList = False
                Exit Function
            End If

            ' Both output lists are created only when the pair list is Nothing. A pair list
            ' supplied by the caller is extended rather than replaced, so its existing entries
            ' take part in the duplicate search below.
            If aRetunrPair Is Nothing Then
                aRetunrPair = New ArrayList
                aRetunrSimpleWholeList = New ArrayList
            End If

            'use value to return this multiple table fields status, it is only valid when the return pair is desired. 
            blnReturnMultipleTableFields = False

            ' blnFirstLine is used as a found flag: it becomes True when the current row's
            ' table/field combination is already in aRetunrPair.
            blnFirstLine = False

            ' Rows are handled in file order, so the first row of each combination decides the
            ' casing stored in its pair entry.
            For i = 0 To dt.Rows.Count - 1
                dr = dt.Rows(i)

                ' A row is used only when FieldTableName, FieldName and FieldValidValue are all
                ' present. A row missing any of them is skipped entirely and goes into neither
                ' list. A column missing from the whole table makes dr.Item throw, and the Catch
                ' reports it.
                If dr.Item("FieldTableName") Is System.DBNull.Value Then
                ElseIf dr.Item("FieldName") Is System.DBNull.Value Then

                ElseIf dr.Item("FieldValidValue") Is System.DBNull.Value Then

                Else
                    strFieldTableName = dr.Item("FieldTableName").ToString
                    strFieldName = dr.Item("FieldName").ToString
                    strFieldValidValue = dr.Item("FieldValidValue").ToString

                    ' The simple list keeps every complete row, duplicates included, with its real
                    ' valid value.
                    bValidValueListSimple = New EltaTix.clsValidValueList(strFieldTableName, strFieldName, strFieldValidValue)
                    aRetunrSimpleWholeList.Add(bValidValueListSimple)

                    ' The first complete row seeds the pair list without searching. For example,
                    ' table tData with field pH gives the value "[tData].[pH]".
                    If aRetunrPair.Count = 0 Then
                        bValidValueListPair = New EltaTix.clsValidValueList(strFieldTableName, strFieldName, "[" + strFieldTableName + "].[" + strFieldName + "]")
                        aRetunrPair.Add(bValidValueListPair)
                    Else
                        'Case insensitive
                        blnFirstLine = False

                        For j = 0 To aRetunrPair.Count - 1
                            ' Both names are upper-cased before comparing, so tData/pH and
                            ' TDATA/PH count as the same combination. The items are read through
                            ' late-bound calls on the ArrayList's Object entries.
                            If aRetunrPair.Item(j).FieldTableName.ToUpper = strFieldTableName.ToUpper Then
                                If aRetunrPair.Item(j).FieldName.ToUpper = strFieldName.ToUpper Then
                                    blnFirstLine = True
                                    Exit For
                                End If
                            End If
                        Next


                        ' No match means a new combination. Trace rows (tData, pH, 7), (tData, pH,
                        ' 8) and (tData, Temp, 20): row 0 seeds the list, row 1 matches, and row 2
                        ' finds no match, so the flag becomes True.
                        If blnFirstLine = False Then

                            blnReturnMultipleTableFields = True

                            If blnReturnPairs = True Then
                                aValidValueListPair = New EltaTix.clsValidValueList(strFieldTableName, strFieldName, "[" & strFieldTableName & "].[" & strFieldName & "]")
                                aRetunrPair.Add(aValidValueListPair)
                            Else
                                'AN EXIT WITH TRUE
                                ProofReadingValidValueList = True
                                ' With pairs not requested, the answer to "more than one
                                ' combination?" is already known. The function returns True here,
                                ' leaving both lists filled only up to this row and the DataSet
                                ' undisposed.
                                Exit Function
                            End If

                        End If

                    End If

                End If

            Next

            dt.Dispose()

            ds.Dispose()

            ' True here means the file was read and both lists cover every complete row.
            ProofReadingValidValueList = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            ProofReadingValidValueList = False
            xmlRead.Close()
        End Try

    End Function


    Public Function ProofReadingValidValueListAsActFileFormat(ByVal strGivenTemplatePath As String, ByRef blnFormatIsValid As Boolean, ByRef aReturnAllList As ArrayList, ByRef strReturnErrMsg As String, Optional ByVal strGivenRequiredFieldFormatValue As String = "") As Boolean
        ' Reads every row of a FieldsValidValueList file into aReturnAllList, then checks two
        ' rules. All rows must share one FieldDataFormat value, and every table/field pair must be
        ' unique. The return value only says whether the file could be read. Rule results come
        ' back through blnFormatIsValid and strReturnErrMsg.
        Dim xmlRead As XmlTextReader
        Dim ds As DataSet
        Dim dr As DataRow
        Dim dt As DataTable
        Dim i As Integer, j As Integer
        Dim blnFirstLine As Boolean
        Dim bValidValueListSimple As EltaTix.clsValidValueList = Nothing

        Try
            ' Here the reader is created inside the Try block, which is why the Catch checks it
            ' for Nothing before closing it.
            xmlRead = New XmlTextReader(strGivenTemplatePath)
            xmlRead.XmlResolver = Nothing

            ds = New DataSet
            dt = New DataTable
            ds.Clear()
            ds.ReadXml(xmlRead)
            dt = ds.Tables("FieldsValidValueList")
            xmlRead.Close()

            ' An empty or omitted required format defaults to "SavedAction", and the comparison
            ' below ignores case.
            If Len(strGivenRequiredFieldFormatValue) = 0 Then
                strGivenRequiredFieldFormatValue = "SavedAction"
            End If

            If dt Is Nothing Then
                MessageBox.Show("Invalid template format: " & strGivenTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ProofReadingValidValueListAsActFileFormat = False
                Exit Function
            ElseIf dt.Rows.Count = 0 Then
                MessageBox.Show("Empty file: " & strGivenTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ProofReadingValidValueListAsActFileFormat = False
                Exit Function
            End If

            blnFirstLine = False

            ' The list is cleared even when the caller supplies one, so on return it holds only
            ' this file's rows, in file order.
            If aReturnAllList Is Nothing Then
                aReturnAllList = New ArrayList
            End If

            aReturnAllList.Clear()

            For i = 0 To dt.Rows.Count - 1
                dr = dt.Rows(i)
                ' A fresh object is built for every row, including incomplete ones. A DBNull
                ' column leaves that property at whatever the class sets initially.
                bValidValueListSimple = New EltaTix.clsValidValueList
                If dr.Item("FieldTableName") Is System.DBNull.Value Then
                Else
                    bValidValueListSimple.FieldTableName = dr.Item("FieldTableName").ToString
                End If

                If dr.Item("FieldName") Is System.DBNull.Value Then
                Else
                    bValidValueListSimple.FieldName = dr.Item("FieldName").ToString
                End If

                If dr.Item("FieldValidValue") Is System.DBNull.Value Then
                Else
                    bValidValueListSimple.FieldValidValue = dr.Item("FieldValidValue").ToString
                End If

                If dr.Item("FieldDataFormat") Is System.DBNull.Value Then
                Else
                    bValidValueListSimple.FieldDataFormat = dr.Item("FieldDataFormat").ToString
                End If

                If dr.Item("FieldCategory") Is System.DBNull.Value Then
                Else
                    bValidValueListSimple.FieldCategory = dr.Item("FieldCategory").ToString
                End If

                If dr.Item("FieldDescription") Is System.DBNull.Value Then
                Else
                    bValidValueListSimple.FieldDescription = dr.Item("FieldDescription").ToString
                End If

                ' Unlike ProofReadingValidValueList, no row is skipped here, so list index i
                ' matches table row i.
                aReturnAllList.Add(bValidValueListSimple)
            Next

            dt.Dispose()
            ds.Dispose()

            'optional, in case needed for clarification
            blnFormatIsValid = True
            ' From here on, a broken rule returns True with blnFormatIsValid False and a message,
            ' which tells the caller the file was read but is not in the expected format.
            strReturnErrMsg = ""

            'begin to proof reading every line by line
            'loop all data
            For i = 0 To aReturnAllList.Count - 1

                ' Each row's FieldDataFormat is compared case-insensitively with the required
                ' value. With the default, formats "", "SavedAction", "savedaction" pass, because
                ' an empty first row counts as the header. Formats "SavedAction", "Manual" fail at
                ' row 1.
                If aReturnAllList.Item(i).FieldDataFormat.ToString.ToLower <> strGivenRequiredFieldFormatValue.ToLower Then
                    'this is the column header
                    If i = 0 AndAlso Len(aReturnAllList.Item(i).FieldDataFormat.ToString) = 0 Then
                    Else
                        blnFormatIsValid = False
                        strReturnErrMsg = ("FieldDataFormat value is not unified.")
                        ProofReadingValidValueListAsActFileFormat = True
                        ' The first mismatch ends the checks, so the uniqueness rule is not tested
                        ' for this file.
                        Exit Function
                    End If

                End If

            Next


            Dim strTblFieldName As String = ""
            Dim strTblName As String = ""

            'loop all data
            For i = 0 To aReturnAllList.Count - 1

                strTblName = aReturnAllList.Item(i).FieldTableName.ToString.ToLower
                strTblFieldName = aReturnAllList.Item(i).FieldName.ToString.ToLower

                ' Row 0 is treated as a header and exempt only when both its table name and field
                ' name are empty. Any other row 0 is checked like the rest.
                If i = 0 AndAlso Len(strTblName) = 0 AndAlso Len(strTblFieldName) = 0 Then
                Else

                    ' The inner loop compares row i only with later rows, walking back from the
                    ' end, so each pair of rows is compared once. For example, (tData, pH) at row
                    ' 1 and (TDATA, PH) at row 3 collide when i = 1 and j = 3.
                    For j = aReturnAllList.Count - 1 To i + 1 Step -1

                        If strTblName = aReturnAllList.Item(j).FieldTableName.ToString.ToLower Then
                            If strTblFieldName = aReturnAllList.Item(j).FieldName.ToString.ToLower Then

                                blnFormatIsValid = False
                                ' The message shows the lowercased names, so that example reports
                                ' "tdata/ph" whatever casing the file uses.
                                strReturnErrMsg = "Table/Field Name (" & strTblName & "/" & strTblFieldName & ") is not unique."
                                ProofReadingValidValueListAsActFileFormat = True
                                Exit Function
                            End If
                        End If


                    Next
                End If
            Next


            ' Reached only when both rules hold, with blnFormatIsValid still True and
            ' strReturnErrMsg empty.
            ProofReadingValidValueListAsActFileFormat = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            ProofReadingValidValueListAsActFileFormat = False
            If xmlRead IsNot Nothing Then xmlRead.Close()

        End Try

    End Function

    Public Function ProofReadingValidValueListAsSimpleActionFile(ByVal strGivenTemplatePath As String, ByRef blnFormatIsValid As Boolean, ByRef aReturnAllList As ArrayList, ByRef strReturnErrMsg As String) As Boolean
        ' Reads a FieldsValidValueList file the same way as
        ' ProofReadingValidValueListAsActFileFormat. It then checks only one rule: every
        ' FieldValidValue must be unique regardless of case. Rule results are returned through
        ' blnFormatIsValid and strReturnErrMsg, and the return value again means only that the
        ' file was read.
        Dim xmlRead As XmlTextReader
        Dim ds As DataSet
        Dim dr As DataRow
        Dim dt As DataTable
        Dim i As Integer, j As Integer
        Dim blnFirstLine As Boolean
        Dim bValidValueListSimple As EltaTix.clsValidValueList = Nothing

        Try

            xmlRead = New XmlTextReader(strGivenTemplatePath)
            xmlRead.XmlResolver = Nothing

            ds = New DataSet
            dt = New DataTable

            ds.Clear()
            ds.ReadXml(xmlRead)
            dt = ds.Tables("FieldsValidValueList")
            xmlRead.Close()

            If dt Is Nothing Then
                MessageBox.Show("Invalid template format: " & strGivenTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ProofReadingValidValueListAsSimpleActionFile = False
                Exit Function
            ElseIf dt.Rows.Count = 0 Then
                MessageBox.Show("Empty file: " & strGivenTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ProofReadingValidValueListAsSimpleActionFile = False
                Exit Function
            End If

            blnFirstLine = False

            If aReturnAllList Is Nothing Then
                aReturnAllList = New ArrayList
            End If

            ' Clearing makes the returned list reflect this file alone, even when the caller
            ' passes a list that already holds entries.
            aReturnAllList.Clear()

            For i = 0 To dt.Rows.Count - 1
                dr = dt.Rows(i)
                bValidValueListSimple = New EltaTix.clsValidValueList
                If dr.Item("FieldTableName") Is System.DBNull.Value Then
                Else
                    bValidValueListSimple.FieldTableName = dr.Item("FieldTableName").ToString
                End If

                If dr.Item("FieldName") Is System.DBNull.Value Then
                Else
                    bValidValueListSimple.FieldName = dr.Item("FieldName").ToString
                End If

                If dr.Item("FieldValidValue") Is System.DBNull.Value Then
                Else
                    bValidValueListSimple.FieldValidValue = dr.Item("FieldValidValue").ToString
                End If

                If dr.Item("FieldDataFormat") Is System.DBNull.Value Then
                Else
                    bValidValueListSimple.FieldDataFormat = dr.Item("FieldDataFormat").ToString
                End If

                If dr.Item("FieldCategory") Is System.DBNull.Value Then
                Else
                    bValidValueListSimple.FieldCategory = dr.Item("FieldCategory").ToString
                End If

                If dr.Item("FieldDescription") Is System.DBNull.Value Then
                Else
                    bValidValueListSimple.FieldDescription = dr.Item("FieldDescription").ToString
                End If

                aReturnAllList.Add(bValidValueListSimple)
            Next

            dt.Dispose()
            ds.Dispose()

            'optional, in case needed for clarification
            blnFormatIsValid = True
            strReturnErrMsg = ""

            'begin to proof reading every line by line
            Dim strFieldValueString As String = ""

            'loop all data
            For i = 0 To aReturnAllList.Count - 1

                ' Values are lowercased before comparing, so "Yes" and "YES" count as duplicates.
                strFieldValueString = aReturnAllList.Item(i).FieldValidValue.ToString.ToLower

                ' Only an empty value in row 0 is exempt as a header. Two empty values in later
                ' rows, say rows 2 and 5, still collide and report "Field Value () is not unique."
                If i = 0 AndAlso Len(strFieldValueString) = 0 Then
                Else

                    ' As in the table/field check above, each row is compared only with later
                    ' rows, walking back from the end. The first duplicate found ends the call.
                    For j = aReturnAllList.Count - 1 To i + 1 Step -1

                        If strFieldValueString = aReturnAllList.Item(j).FieldValidValue.ToString.ToLower Then
                            blnFormatIsValid = False
                            strReturnErrMsg = "Field Value (" & strFieldValueString & ") is not unique."
                            ProofReadingValidValueListAsSimpleActionFile = True
                            Exit Function
                        End If

                    Next
                End If
            Next


            ProofReadingValidValueListAsSimpleActionFile = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            ProofReadingValidValueListAsSimpleActionFile = False
            If xmlRead IsNot Nothing Then xmlRead.Close()
        End Try


    End Function

    Public Function ProofReadingTemplateFileAsVVLOrTFD(ByVal strGivenTemplatePath As String, ByRef blnMetaTemplate As Boolean) As Boolean
        ' Decides which kind of template a file is. A non-empty FieldsDefinationAndSelection table
        ' sets blnMetaTemplate True. Otherwise, a non-empty FieldsValidValueList table sets it
        ' False. Both cases return True.
        Dim xmlRead As XmlTextReader
        Dim ds As DataSet
        Dim dt As DataTable
        Dim dv As DataTable
        xmlRead = New XmlTextReader(strGivenTemplatePath)
        xmlRead.XmlResolver = Nothing

        ds = New DataSet
        dt = New DataTable
        dv = New DataTable

        Try
            ds.Clear()
            ds.ReadXml(xmlRead)
            ' Both lookups run on the same DataSet, so a file containing both tables is classed by
            ' the field-definition table, which is tested first.
            dt = ds.Tables("FieldsDefinationAndSelection")
            dv = ds.Tables("FieldsValidValueList")
            xmlRead.Close()

            ' A missing field-definition table is not an error here; control falls through to the
            ' valid-value-list test.
            If dt Is Nothing Then
            ElseIf dt.Rows.Count = 0 Then
                ' An empty field-definition table fails at once, even if the same file also has a
                ' usable valid-value-list table.
                MessageBox.Show("Empty template: " & strGivenTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ProofReadingTemplateFileAsVVLOrTFD = False
                Exit Function
            Else 'file exits
                ' True marks a field-definition template, the kind
                ' ProofReadingGeneralFieldDefinationTemplate accepts.
                blnMetaTemplate = True
                dt.Dispose()

                ds.Dispose()

                ProofReadingTemplateFileAsVVLOrTFD = True
                Exit Function
            End If


            If dv Is Nothing Then
            ElseIf dv.Rows.Count = 0 Then
                MessageBox.Show("Empty template: " & strGivenTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ProofReadingTemplateFileAsVVLOrTFD = False
                Exit Function
            Else 'file exits
                ' False marks a valid-value-list template, the kind the FieldsValidValueList
                ' readers above accept.
                blnMetaTemplate = False
                dv.Dispose()

                ds.Dispose()

                ProofReadingTemplateFileAsVVLOrTFD = True
                Exit Function
            End If

            ' Neither table was found. The function returns False without a message and leaves
            ' blnMetaTemplate as the caller passed it.
            ProofReadingTemplateFileAsVVLOrTFD = False
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            ProofReadingTemplateFileAsVVLOrTFD = False
            xmlRead.Close()
        End Try

    End Function

    Public Function MakeCopyFromLatestTemplate_ValiValueList(ByVal strGivenDestinationPath As String) As Boolean
        ' Copies the application's valid-value-list template to the given destination, first
        ' offering a download when the source is missing. It returns True only after File.Copy
        ' succeeds.
        Try
            ' The source is always taken from the Templates folder under g_strApplPath, never from
            ' the destination's folder.
            Dim strSource As String = g_strApplPath & "\Templates\ValidValueListTemplate.xml"
            If File.Exists(strSource) = False Then
                ' The box says a download follows, so it shows only OK and execution continues
                ' straight into the dialog.
                MessageBox.Show("XML template for Valid Value List is missing, " & vbCrLf & strSource & vbCrLf & "will download it.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                Dim nfrmDownload As New EltaTix.frmDownload
                Dim myItem As New EltaTix.clsDownloadItem
                myItem.SetValuesByLocalPath(strSource, "")
                nfrmDownload.UserSelectedDownloadItem = myItem
                nfrmDownload.StatusMessage = "XML template for Valid Value List (xml file) is missing, please download it from our web site."
                nfrmDownload.UserURL = gValiTestConst.WebUrl_ObviroWebSite

                ' ShowDialog is modal, so SuccessfullyDone is read only after the user closes the
                ' download form.
                nfrmDownload.ShowDialog()

                ' A failed or cancelled download ends the call with False and a second message,
                ' before any copy is tried.
                If nfrmDownload.SuccessfullyDone = False Then
                    MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    MakeCopyFromLatestTemplate_ValiValueList = False
                    Exit Function
                End If

            End If

            ' The True argument overwrites an existing destination. If the source is still absent
            ' after a reported success, File.Copy throws and the Catch returns False.
            File.Copy(strSource, strGivenDestinationPath, True)

            MakeCopyFromLatestTemplate_ValiValueList = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            MakeCopyFromLatestTemplate_ValiValueList = False
        End Try
    End Function
    'MakeCopyFromLatestTemplate_ValiValueList

    Public Function MakeCopyFromLatestTemplate_TableField(ByVal strGivenDestinationPath As String) As Boolean
        ' Follows the same steps as MakeCopyFromLatestTemplate_ValiValueList, with TableField.xml
        ' in the Templates folder as the source.
        Try
            Dim strSource As String = g_strApplPath & "\Templates\TableField.xml"
            If File.Exists(strSource) = False Then
                MessageBox.Show("XML template for table field definition is missing, " & vbCrLf & strSource & vbCrLf & "will download it.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                Dim nfrmDownload As New EltaTix.frmDownload
                Dim myItem As New EltaTix.clsDownloadItem
                myItem.SetValuesByLocalPath(strSource, "")
                nfrmDownload.UserSelectedDownloadItem = myItem
                nfrmDownload.StatusMessage = "XML template for table field definition (xml file) is missing, please download it from our web site."
                nfrmDownload.UserURL = gValiTestConst.WebUrl_ObviroWebSite

                nfrmDownload.ShowDialog()

                If nfrmDownload.SuccessfullyDone = False Then
                    MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    MakeCopyFromLatestTemplate_TableField = False
                    Exit Function
                End If

            End If

            ' The existing file at the destination is replaced without asking.
            File.Copy(strSource, strGivenDestinationPath, True)

            MakeCopyFromLatestTemplate_TableField = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            MakeCopyFromLatestTemplate_TableField = False
        End Try
    End Function
    'MakeCopyFromLatestTemplate_TableField

    Public Function MakeCopyFromLatestTemplate_EPIPHINY_Data(ByVal strGivenDestinationPath As String) As Boolean
        ' Supplies the default template when ProofReadingFieldDefinationTemplate is given tData,
        ' tblData, tblData_User or Data. The download and copy steps are the same as in the
        ' functions above.
        Try
            ' This source sits in a subfolder of Templates rather than in Templates itself, as do
            ' the other table templates below.
            Dim strSource As String = g_strApplPath & "\Templates\EPIPHINY\EPIPHINY_DATA.xml"
            If File.Exists(strSource) = False Then
                MessageBox.Show("EPIPHINY field definition XML template for table (Data) is missing, " & vbCrLf & strSource & vbCrLf & "will download it.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                Dim nfrmDownload As New EltaTix.frmDownload
                Dim myItem As New EltaTix.clsDownloadItem
                myItem.SetValuesByLocalPath(strSource, "")
                nfrmDownload.UserSelectedDownloadItem = myItem
                nfrmDownload.StatusMessage = "EPIPHINY field definition XML template for table (Data) is missing, please download it from our web site."
                nfrmDownload.UserURL = gValiTestConst.WebUrl_ObviroWebSite

                nfrmDownload.ShowDialog()

                If nfrmDownload.SuccessfullyDone = False Then
                    MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    MakeCopyFromLatestTemplate_EPIPHINY_Data = False
                    Exit Function
                End If

            End If

            ' The destination is the path that the caller then proofreads when the format check is
            ' requested.
            File.Copy(strSource, strGivenDestinationPath, True)

            MakeCopyFromLatestTemplate_EPIPHINY_Data = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            MakeCopyFromLatestTemplate_EPIPHINY_Data = False
        End Try
    End Function
    'MakeCopyFromLatestTemplate_EPIPHINY_Data

    Public Function MakeCopyFromLatestTemplate_EPIPHINY_Location(ByVal strGivenDestinationPath As String) As Boolean
        ' Supplies the default template for the tblLocation_User table name, using the same
        ' download-then-copy sequence.
        Try
            Dim strSource As String = g_strApplPath & "\Templates\EPIPHINY\EPIPHINY_LOC.xml"
            If File.Exists(strSource) = False Then
                MessageBox.Show("EPIPHINY field definition XML template for table (Location) is missing, " & vbCrLf & strSource & vbCrLf & "will download it.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                Dim nfrmDownload As New EltaTix.frmDownload
                Dim myItem As New EltaTix.clsDownloadItem
                myItem.SetValuesByLocalPath(strSource, "")
                nfrmDownload.UserSelectedDownloadItem = myItem
                nfrmDownload.StatusMessage = "EPIPHINY field definition XML template for table (Location) is missing, please download it from our web site."
                nfrmDownload.UserURL = gValiTestConst.WebUrl_ObviroWebSite

                nfrmDownload.ShowDialog()

                If nfrmDownload.SuccessfullyDone = False Then
                    MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    MakeCopyFromLatestTemplate_EPIPHINY_Location = False
                    Exit Function
                End If

            End If

            ' Overwrites any existing destination file. Exceptions from the copy show a message
            ' and return False.
            File.Copy(strSource, strGivenDestinationPath, True)

            MakeCopyFromLatestTemplate_EPIPHINY_Location = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            MakeCopyFromLatestTemplate_EPIPHINY_Location = False
        End Try
    End Function
    'MakeCopyFromLatestTemplate_EPIPHINY_Location

    Public Function MakeCopyFromLatestTemplate_EPIPHINY_Layer(ByVal strGivenDestinationPath As String) As Boolean
        ' Supplies the default template for the tblLayer_User table name. A missing source opens
        ' the download dialog before the copy.
        Try
            Dim strSource As String = g_strApplPath & "\Templates\EPIPHINY\EPIPHINY_LAYER.xml"
            If File.Exists(strSource) = False Then
                MessageBox.Show("EPIPHINY field definition XML template for table (Layer) is missing, " & vbCrLf & strSource & vbCrLf & "will download it.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                Dim nfrmDownload As New EltaTix.frmDownload
                Dim myItem As New EltaTix.clsDownloadItem
                myItem.SetValuesByLocalPath(strSource, "")
                nfrmDownload.UserSelectedDownloadItem = myItem
                nfrmDownload.StatusMessage = "EPIPHINY field definition XML template for table (Layer) is missing, please download it from our web site."
                nfrmDownload.UserURL = gValiTestConst.WebUrl_ObviroWebSite

                nfrmDownload.ShowDialog()

                If nfrmDownload.SuccessfullyDone = False Then
                    MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    MakeCopyFromLatestTemplate_EPIPHINY_Layer = False
                    Exit Function
                End If

            End If

            ' The copy runs only when the source existed or the download reported success.
            File.Copy(strSource, strGivenDestinationPath, True)

            MakeCopyFromLatestTemplate_EPIPHINY_Layer = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            MakeCopyFromLatestTemplate_EPIPHINY_Layer = False
        End Try
    End Function
    'MakeCopyFromLatestTemplate_EPIPHINY_Layer

    Public Function MakeCopyFromLatestTemplate_EPIPHINY_Limits(ByVal strGivenDestinationPath As String) As Boolean
        ' Supplies the default template for the tblLimits table name, using the same
        ' download-then-copy sequence.
        Try
            Dim strSource As String = g_strApplPath & "\Templates\EPIPHINY\EPIPHINY_LIMITS.xml"
            If File.Exists(strSource) = False Then
                MessageBox.Show("EPIPHINY field definition XML template for table (Limits) is missing, " & vbCrLf & strSource & vbCrLf & "will download it.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                Dim nfrmDownload As New EltaTix.frmDownload
                Dim myItem As New EltaTix.clsDownloadItem
                myItem.SetValuesByLocalPath(strSource, "")
                nfrmDownload.UserSelectedDownloadItem = myItem
                nfrmDownload.StatusMessage = "EPIPHINY field definition XML template for table (Limits) is missing, please download it from our web site."
                nfrmDownload.UserURL = gValiTestConst.WebUrl_ObviroWebSite

                nfrmDownload.ShowDialog()

                If nfrmDownload.SuccessfullyDone = False Then
                    MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    MakeCopyFromLatestTemplate_EPIPHINY_Limits = False
                    Exit Function
                End If

            End If

            ' Overwrites any existing destination file, and an exception from the copy ends in the
            ' Catch with False.
            File.Copy(strSource, strGivenDestinationPath, True)

            MakeCopyFromLatestTemplate_EPIPHINY_Limits = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            MakeCopyFromLatestTemplate_EPIPHINY_Limits = False
        End Try
    End Function
    'MakeCopyFromLatestTemplate_EPIPHINY_Limits

    Public Function MakeCopyFromLatestTemplate_EPIPHINY_VVL(ByVal strGivenDestinationPath As String) As Boolean
        ' Supplies the default template for the tblValidValueList table name. Its file sits in the
        ' same subfolder as the other table templates.
        Try
            Dim strSource As String = g_strApplPath & "\Templates\EPIPHINY\EPIPHINY_VVL.xml"
            If File.Exists(strSource) = False Then
                MessageBox.Show("EPIPHINY field definition XML template for table (ValidValueList) is missing, " & vbCrLf & strSource & vbCrLf & "will download it.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                Dim nfrmDownload As New EltaTix.frmDownload
                Dim myItem As New EltaTix.clsDownloadItem
                myItem.SetValuesByLocalPath(strSource, "")
                nfrmDownload.UserSelectedDownloadItem = myItem
                nfrmDownload.StatusMessage = "EPIPHINY field definition XML template for table (ValidValueList) is missing, please download it from our web site."
                nfrmDownload.UserURL = gValiTestConst.WebUrl_ObviroWebSite

                nfrmDownload.ShowDialog()

                If nfrmDownload.SuccessfullyDone = False Then
                    MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    MakeCopyFromLatestTemplate_EPIPHINY_VVL = False
                    Exit Function
                End If

            End If

            ' Overwrites the destination. ProofReadingFieldDefinationTemplate stops with False if
            ' this function returns False.
            File.Copy(strSource, strGivenDestinationPath, True)

            MakeCopyFromLatestTemplate_EPIPHINY_VVL = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            MakeCopyFromLatestTemplate_EPIPHINY_VVL = False
        End Try
    End Function
    'MakeCopyFromLatestTemplate_EPIPHINY_VVL


End Module
