' Loads XML files into a DataSet and turns them into lists: item names from a valid value list,
' parameter or location file, unique table and field pairs, and HTML tables built either by an
' XSLT transform or by hand. The second half keeps a UI template list file. ReadMetaUI_General
' loads its UITemplateList rows into clsMetaTemplates objects. SaveMetaGeneralUICollection
' rewrites all rows from a collection, and InsertAndSaveMetaGeneralUICollection appends one entry
' unless its template path is already listed. Both writers first copy the stock template through
' MakeCopyFromLatestTemplate_MetaGeneralUI when the destination is missing, so the file they read
' always has the expected table. Failures are mostly shown in a message box and returned as False
' rather than thrown.
Imports System
Imports System.Xml
Imports System.Data
Imports System.IO

Imports EltaTix

Namespace EPIPHINY
Partial Module modGroup
    ''' <summary>
    ''' Open XML group file or valid value list file in specific format
    ''' </summary>
    ''' <returns>
    ''' True if the given file was read
    ''' </returns>
    Public Function OpenGroupFileOrValidValueListFile(ByVal strGivenFilePath As String, ByRef aReturnTextArraylist As ArrayList) As Boolean
        '************************************************************
        'Purpose: To open given report group file (support xml format only)
        'Inputs: strGivenFilePath
        'Returns: aReturnTextArraylist
        '************************************************************
        Dim objDataSet As DataSet
        Dim objDataRow1 As DataRow
        Dim objOrderedTable As DataTable

        Dim intAltNamesTotal As Integer
        Dim ix As Integer, jx As Integer

        Dim strAltNames As String, strToken1 As String, strToken2 As String
        Dim strCurrentItemName As String

        Dim objXmlTextReader As XmlTextReader

        Try
            ' A Nothing path also passes Len as 0, so both Nothing and an empty string stop here
            ' before any file access.
            If strGivenFilePath Is Nothing OrElse Len(strGivenFilePath) = 0 Then
                MessageBox.Show("Invalid template file path", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            If IO.File.Exists(strGivenFilePath) = False Then
                MessageBox.Show("File does not exist: " & vbNewLine & strGivenFilePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            objDataSet = New DataSet()
            objOrderedTable = New DataTable()
            ' With XmlResolver set to Nothing, the reader does not fetch external resources such
            ' as DTDs named in the file while loading it.
            objXmlTextReader = New XmlTextReader(strGivenFilePath)
            objXmlTextReader.XmlResolver = Nothing

            objDataSet.Clear()
            ' ReadXml infers one table per repeating element name, so which of the three tables
            ' below exists depends only on the element names in the file.
            objDataSet.ReadXml(objXmlTextReader)
            objXmlTextReader.Close()

            strCurrentItemName = ""
            strAltNames = ""
            strToken1 = ""
            strToken2 = ""

            ' Only one table is used, in this order of precedence: FieldsValidValueList, then
            ' Parameter, then Location. A file holding several of them yields only the first one
            ' that has rows.
            If objDataSet.Tables.Item("FieldsValidValueList") IsNot Nothing AndAlso objDataSet.Tables.Item("FieldsValidValueList").Rows.Count > 0 Then
                '20111229: to open general Valid Value List file
                objOrderedTable = objDataSet.Tables.Item("FieldsValidValueList")
                ' Without all three columns the table is skipped silently and nothing is added,
                ' yet the function still returns True.
                If objOrderedTable.Columns.Contains("FieldTableName") _
                    AndAlso objOrderedTable.Columns.Contains("FieldName") _
                    AndAlso objOrderedTable.Columns.Contains("FieldValidValue") Then
                    For ix = 0 To objOrderedTable.Rows.Count - 1
                        objDataRow1 = objOrderedTable.Rows(ix)
                        If objDataRow1("FieldTableName") IsNot System.DBNull.Value AndAlso objDataRow1("FieldName") IsNot System.DBNull.Value Then
                            If objDataRow1("FieldValidValue") IsNot System.DBNull.Value Then
                                ' The row is taken when either the table name or the field name is
                                ' non-empty. Only FieldValidValue is added, so the result is a
                                ' flat list of values with no table or field attached.
                                If Len(objDataRow1("FieldTableName")) <> 0 OrElse Len(objDataRow1("FieldName")) <> 0 Then
                                    strCurrentItemName = objDataRow1("FieldValidValue").ToString
                                    ' The list is appended to and never cleared or created here.
                                    ' The caller must pass an existing instance, and items from
                                    ' earlier calls stay in it. A Nothing list makes Add throw,
                                    ' which the Catch turns into False.
                                    aReturnTextArraylist.Add(strCurrentItemName)
                                End If
                            End If
                        End If
                    Next 'ix
                End If

            ElseIf objDataSet.Tables.Item("Parameter") IsNot Nothing AndAlso objDataSet.Tables.Item("Parameter").Rows.Count > 0 Then
                objOrderedTable = objDataSet.Tables.Item("Parameter")
                If objOrderedTable.Columns.Contains("ParameterName") Then
                    For ix = 0 To objOrderedTable.Rows.Count - 1
                        objDataRow1 = objOrderedTable.Rows(ix)
                        If objDataRow1("ParameterName") IsNot System.DBNull.Value AndAlso Len(objDataRow1("ParameterName")) > 0 Then
                            strCurrentItemName = objDataRow1("ParameterName").ToString
                            aReturnTextArraylist.Add(strCurrentItemName)
                        End If
                        ' The AltNamesTotal and AltNames columns are read only when both exist, so a
                        ' Parameter table lacking them still gives its names.
                        If objOrderedTable.Columns.Contains("AltNamesTotal") AndAlso objOrderedTable.Columns.Contains("AltNames") AndAlso objDataRow1("AltNamesTotal") IsNot System.DBNull.Value AndAlso objDataRow1("AltNames") IsNot System.DBNull.Value Then
                            ' AltNames holds the names between numbered tokens, e.g.
                            ' "[-#0]Alpha[-#1]Beta[-#2]" with AltNamesTotal 2. The string must end
                            ' with the token one past the last index, because each name's length
                            ' is measured up to the next token.
                            If IsNumeric(objDataRow1("AltNamesTotal").ToString) AndAlso Len(objDataRow1("AltNames").ToString) > 0 Then
                                intAltNamesTotal = CInt(objDataRow1("AltNamesTotal").ToString)

                                If intAltNamesTotal > 0 Then
                                    strAltNames = objDataRow1("AltNames").ToString
                                    For jx = 0 To intAltNamesTotal - 1 Step 1
                                        strToken1 = "[-#" & jx & "]"
                                        ' In VB, + binds tighter than &, so jx + 1 is added before
                                        ' concatenation: for jx 0 this gives "[-#1]", not
                                        ' "[-#01]".
                                        strToken2 = "[-#" & jx + 1 & "]"
                                        ' Tracing "[-#0]Alpha[-#1]Beta[-#2]": for jx 0 the start
                                        ' is 1+5=6 and "[-#1]" sits at 11, so length 5 gives
                                        ' "Alpha". For jx 1 the start is 16 and "[-#2]" sits at
                                        ' 20, giving "Beta". A missing closing token makes InStr
                                        ' return 0, the length goes negative, and Mid raises an
                                        ' error that ends in the Catch.
                                        strCurrentItemName = Mid(strAltNames, InStr(strAltNames, strToken1) + Len(strToken1), _
                                                                 InStr(strAltNames, strToken2) - (InStr(strAltNames, strToken1) + Len(strToken1)))
                                        aReturnTextArraylist.Add(strCurrentItemName)
                                    Next 'jx
                                End If
                            End If
                        End If
                    Next 'ix
                End If
            ElseIf objDataSet.Tables.Item("Location") IsNot Nothing AndAlso objDataSet.Tables.Item("Location").Rows.Count > 0 Then
                objOrderedTable = objDataSet.Tables.Item("Location")
                If objOrderedTable.Columns.Contains("LocationName") Then
                    ' Same rules as the Parameter branch: the main name first, then the alternate
                    ' names parsed from the same token format.
                    For ix = 0 To objOrderedTable.Rows.Count - 1
                        objDataRow1 = objOrderedTable.Rows(ix)
                        If objDataRow1("LocationName") IsNot System.DBNull.Value AndAlso Len(objDataRow1("LocationName")) > 0 Then
                            strCurrentItemName = objDataRow1("LocationName").ToString
                            aReturnTextArraylist.Add(strCurrentItemName)
                        End If
                        If objOrderedTable.Columns.Contains("AltNamesTotal") AndAlso objOrderedTable.Columns.Contains("AltNames") AndAlso objDataRow1("AltNamesTotal") IsNot System.DBNull.Value AndAlso objDataRow1("AltNames") IsNot System.DBNull.Value Then
                            If IsNumeric(objDataRow1("AltNamesTotal").ToString) AndAlso Len(objDataRow1("AltNames").ToString) > 0 Then
                                intAltNamesTotal = CInt(objDataRow1("AltNamesTotal").ToString)

                                If intAltNamesTotal > 0 Then
                                    strAltNames = objDataRow1("AltNames").ToString
                                    For jx = 0 To intAltNamesTotal - 1 Step 1
                                        strToken1 = "[-#" & jx & "]"
                                        strToken2 = "[-#" & jx + 1 & "]"
                                        strCurrentItemName = Mid(strAltNames, InStr(strAltNames, strToken1) + Len(strToken1), _
                                                                 InStr(strAltNames, strToken2) - (InStr(strAltNames, strToken1) + Len(strToken1)))
                                        aReturnTextArraylist.Add(strCurrentItemName)
                                    Next 'jx
                                End If
                            End If
                        End If
                    Next 'ix
                End If
            End If
            ' objOrderedTable starts as a new DataTable and is only ever replaced by a table that
            ' exists, so this test does not tell whether a known table was found. True means the
            ' file was parsed, not that any item was added.
            If objOrderedTable Is Nothing Then
                Return False
            Else
                Return True
            End If

        Catch ex As Exception
            ' Err.Description and Err.Number reflect the exception just caught, so the message
            ' shows the underlying failure.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            OpenGroupFileOrValidValueListFile = False
        End Try

    End Function

    ''' <summary>
    ''' Builds the list of distinct FieldTableName and FieldName pairs, compared without regard to
    ''' case, keeping the first spelling seen and the order of first appearance. For example,
    ''' (Orders, Id), (ORDERS, id), (Orders, Date) yields two entries. Entries already in the return
    ''' list count as seen, so calling it again with the same list only adds new pairs.
    ''' </summary>
    Public Function SacnValidValueListArraylist(ByVal aGivenWholeList As ArrayList, ByRef aReturnUniqueTableFieldCombination As ArrayList) As Boolean
        Dim ix As Integer, jx As Integer
        Dim objClsValidValueList As clsValidValueList
        Dim objNewClsValidValueList As clsValidValueList
        Dim blnFieldCombinationExisting As Boolean

        Try
            If aGivenWholeList Is Nothing OrElse aGivenWholeList.Count = 0 Then
                MessageBox.Show("List is empty.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
            If aReturnUniqueTableFieldCombination Is Nothing Then
                aReturnUniqueTableFieldCombination = New ArrayList
            End If

            ' One scratch object is reused for every item. Each new pair is therefore copied into
            ' a fresh object before adding, or all entries would be the same reference holding the
            ' last pair.
            objClsValidValueList = New clsValidValueList
            blnFieldCombinationExisting = False
            For ix = 0 To aGivenWholeList.Count - 1
                ' Items are read late-bound, so every element of the input list must expose
                ' FieldTableName and FieldName. Otherwise the access fails and the Catch returns
                ' False.
                objClsValidValueList.FieldTableName = aGivenWholeList.Item(ix).FieldTableName
                objClsValidValueList.FieldName = aGivenWholeList.Item(ix).FieldName

                blnFieldCombinationExisting = False
                If aReturnUniqueTableFieldCombination.Count <> 0 Then
                    ' Scanning from the newest entry back finds repeats of a recently added pair
                    ' quickly. Order does not affect the result, because any match ends the
                    ' search.
                    For jx = aReturnUniqueTableFieldCombination.Count - 1 To 0 Step -1
                        If aReturnUniqueTableFieldCombination.Item(jx).FieldTableName.ToUpper = objClsValidValueList.FieldTableName.ToUpper Then
                            If aReturnUniqueTableFieldCombination.Item(jx).FieldName.ToUpper = objClsValidValueList.FieldName.ToUpper Then
                                blnFieldCombinationExisting = True
                                Exit For
                            End If
                        End If
                    Next 'jx
                End If
                If blnFieldCombinationExisting = False Then
                    objNewClsValidValueList = New clsValidValueList
                    objNewClsValidValueList.CopyFrom(objClsValidValueList)
                    aReturnUniqueTableFieldCombination.Add(objNewClsValidValueList)
                End If
            Next 'ix

            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            SacnValidValueListArraylist = False
        End Try

    End Function

    ''' <summary>
    ''' Applies an XSLT stylesheet to the list file to produce HTML. The stylesheet and output paths
    ''' are ByRef: when passed empty or Nothing, they are derived from the list file and returned to
    ''' the caller. For example, C:\data\vvl.xml gives C:\data\vvl.xslt and C:\data\vvl.html.
    ''' </summary>
    Public Function MakeHtmlFileByDynamicVvlResolverFile(ByVal strGivenValidValueListFilePath As String, _
           ByRef strReturnResolverFilePath As String, ByRef strReturnSingleListFilePath As String, _
               ByVal aGivenVVL As ArrayList, _
               ByVal strGivenTableColumnNames() As String, ByVal strGivenTableValueFields() As String) As Boolean
        '************************************************************
        'Purpose: To make HTML output by xml and xsl
        'Inputs: strGivenValidValueListFilePath, strReturnResolverFilePath
        'Returns: strReturnSingleListFilePath
        '************************************************************
        Try
            Dim objXs As New Xsl.XslCompiledTransform

            If Len(strReturnResolverFilePath) = 0 Then
                strReturnResolverFilePath = IO.Path.GetDirectoryName(strGivenValidValueListFilePath) & _
                    "\" & IO.Path.GetFileNameWithoutExtension(strGivenValidValueListFilePath) & ".xslt"
            End If
            If Len(strReturnSingleListFilePath) = 0 Then
                strReturnSingleListFilePath = IO.Path.GetDirectoryName(strGivenValidValueListFilePath) & _
                    "\" & IO.Path.GetFileNameWithoutExtension(strGivenValidValueListFilePath) & ".html"
            End If
            ' The stylesheet must exist at the given or derived path. Load and Transform failures,
            ' and a missing file, are all reported by the Catch as False.
            objXs.Load(strReturnResolverFilePath)
            objXs.Transform(strGivenValidValueListFilePath, strReturnSingleListFilePath)

            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            MakeHtmlFileByDynamicVvlResolverFile = False
        End Try

    End Function


    ''' <summary>
    ''' Builds the HTML table directly instead of through XSLT. The two ordered arrays pair up
    ''' position by position: the names give the header cells, and the indexes pick slots 0 to 6 of
    ''' the array made by ConvertValidValueListToArray. For example, names {"Field","Value"} with
    ''' indexes {2,4} put FieldName and FieldValidValue in each row. An index outside 0 to 6 throws
    ''' and ends in the Catch.
    ''' </summary>
    Public Function MakeHtmlFileByDynamicVvlResolverFile(ByVal strGivenTitle As String, ByVal strGivenValidValueListFilePath As String, _
               ByRef strReturnSingleListFilePath As String, _
               ByVal aGivenVVL As ArrayList, _
               ByVal strGivenTableColumnNamesByOrder() As String, ByVal intGivenTableValueFieldsIndexByOrder() As Integer) As Boolean
        '************************************************************
        'Purpose: To make HTML output from the given valid value list
        'Inputs: strGivenTitle, aGivenVVL, strGivenTableColumnNamesByOrder, intGivenTableValueFieldsIndexByOrder
        'Returns: strReturnSingleListFilePath
        '************************************************************
        Try
            ' The output path is ByRef; when empty, it becomes the list file's folder and base
            ' name with .html, and that path is returned.
            If Len(strReturnSingleListFilePath) = 0 Then
                strReturnSingleListFilePath = IO.Path.GetDirectoryName(strGivenValidValueListFilePath) & _
                    "\" & IO.Path.GetFileNameWithoutExtension(strGivenValidValueListFilePath) & ".html"
            End If
            Dim strHtmlHeader As String = MakeHtmlFileHeader(strGivenTitle)
            Dim strHtmlFooter As String = MakeHtmlFileFooter()

            Dim strHtmlContentHead As String = "    <TABLE Border='1' RULES='ALL' FRAME='BOX'>" & vbNewLine & _
                "      <TR>" & vbNewLine & _
                "        <THEAD>"
            Dim strHtmlContentTail As String = "</TABLE>"
            Dim ix As Integer

            For ix = 0 To strGivenTableColumnNamesByOrder.Length - 1
                strHtmlContentHead = strHtmlContentHead & vbNewLine & "          <TH>" & strGivenTableColumnNamesByOrder(ix) & "</TH>"
            Next 'ix
            strHtmlContentHead = strHtmlContentHead & vbNewLine & "        </THEAD>" & vbNewLine & _
                "      </TR>"

            Dim strHtmlContent As String = ""
            Dim strHtmlOneRow As String = ""
            Dim objClsValidValueList As New clsValidValueList
            Dim strVvlArray(6) As String

            'Generate table content by column filtering
            For ix = 0 To aGivenVVL.Count - 1
                ' The scratch object is refilled from each list item, so every item must be
                ' something CopyFrom accepts.
                objClsValidValueList.CopyFrom(aGivenVVL.Item(ix))
                ' An item that cannot be converted produces no row, and the remaining items are
                ' still rendered.
                If ConvertValidValueListToArray(objClsValidValueList, strVvlArray) Then
                    strHtmlOneRow = "<TR>"
                    For ijk As Integer = 0 To intGivenTableValueFieldsIndexByOrder.Length - 1
                        strHtmlOneRow = strHtmlOneRow & "<TD>" & strVvlArray(intGivenTableValueFieldsIndexByOrder(ijk)).ToString & "</TD>"
                    Next 'ijk
                    strHtmlOneRow = strHtmlOneRow & "</TR>"
                    strHtmlContent = strHtmlContent & vbNewLine & strHtmlOneRow
                End If
            Next 'ix

            ' Any existing output file is deleted first, so the file written below holds only this
            ' run's header, table and footer.
            If System.IO.File.Exists(strReturnSingleListFilePath) Then
                System.IO.File.Delete(strReturnSingleListFilePath)
            End If
            Dim objStreamWriter As StreamWriter = File.CreateText(strReturnSingleListFilePath)
            objStreamWriter.WriteLine(strHtmlHeader)
            objStreamWriter.WriteLine(strHtmlContentHead)
            objStreamWriter.WriteLine(strHtmlContent)
            objStreamWriter.WriteLine(strHtmlContentTail)
            objStreamWriter.WriteLine(strHtmlFooter)
            objStreamWriter.Close()

            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            MakeHtmlFileByDynamicVvlResolverFile = False
        End Try

    End Function

    ''' <summary>
    ''' Puts the seven properties into a fixed slot order: 0 flag, 1 table name, 2 field name, 3
    ''' data format, 4 valid value, 5 category, 6 description. The HTML builder selects cells by
    ''' these positions, so reordering the slots changes which column appears under each header.
    ''' </summary>
    Public Function ConvertValidValueListToArray(ByVal objGivenVVL As clsValidValueList, ByRef strReturnVVL() As String) As Boolean
        Try
            ' ReDim replaces whatever array the caller passed with a fresh 7-element one.
            ReDim strReturnVVL(6)

            ' A property that is Nothing makes ToString throw. The Catch then shows a message and
            ' returns False, and the caller skips that row.
            strReturnVVL(0) = objGivenVVL.FieldFlag.ToString
            strReturnVVL(1) = objGivenVVL.FieldTableName.ToString
            strReturnVVL(2) = objGivenVVL.FieldName.ToString
            strReturnVVL(3) = objGivenVVL.FieldDataFormat.ToString
            strReturnVVL(4) = objGivenVVL.FieldValidValue.ToString
            strReturnVVL(5) = objGivenVVL.FieldCategory.ToString
            strReturnVVL(6) = objGivenVVL.FieldDescription.ToString

            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ConvertValidValueListToArray = False
        End Try
    End Function


#Region "==>20111227:MetaData UI"
    ''' <summary>
    ''' Copies the stock UI template from the application's Templates folder to the destination,
    ''' overwriting any file already there. If the template is absent, a modal download dialog is
    ''' shown first, and the copy goes ahead only when that dialog reports success.
    ''' </summary>
    Public Function MakeCopyFromLatestTemplate_MetaGeneralUI(ByVal strGivenDestinationPath As String) As Boolean
        Try
            Dim strNewTemplateSource As String


            strNewTemplateSource = g_strApplPath & "\Templates\MetaUIGeneralTemplate.xml"
            If Not IO.File.Exists(strNewTemplateSource) Then
                MessageBox.Show("Meta UI Template is missing, " & vbNewLine & _
                            strNewTemplateSource & vbNewLine & "will download it.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Dim objFormDownload As New frmDownload()
                Dim objDownloadItem As New clsDownloadItem
                objDownloadItem.SetValuesByLocalPath(strNewTemplateSource, "")
                objFormDownload.UserSelectedDownloadItem = objDownloadItem
                objFormDownload.StatusMessage = "The Meta UI Template (xml file) is missing, please download it from our web site."
                objFormDownload.UserURL = gObviroConst.WebUrl_ObviroWebSite
                objFormDownload.ShowDialog()
                ' Only the dialog's SuccessfullyDone flag is checked. If the file is still not at
                ' the source path afterwards, File.Copy throws and the Catch returns False.
                If objFormDownload.SuccessfullyDone = False Then
                    MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End If
            System.IO.File.Copy(strNewTemplateSource, strGivenDestinationPath, True)
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            MakeCopyFromLatestTemplate_MetaGeneralUI = False
        End Try
    End Function


    ''' <summary>
    ''' Fills the list with clsMetaTemplates for UITemplateList rows that have a type and a template
    ''' path and that report themselves available. The last such row marked as default is returned
    ''' through objReturnDefault.
    ''' </summary>
    Public Function ReadMetaUI_General(ByVal strGivenMetaTemplatePath As String, ByRef aReturnArraylist As ArrayList, ByRef objReturnDefault As clsMetaTemplates) As Boolean
        '************************************************************
        'Purpose: Retrieving General UITemplateList Record: report template list
        '   structure format:
        '      <UITemplateList>
        '         <UIType>UIType</UIType>
        '         <UIName>UIName</UIName> <= the record name needs to be uni-case Sensitive
        '         <UITemplatePath>UITemplatePath</UITemplatePath>
        '         <UITemplateAvailable>UITemplateAvailable</UITemplateAvailable>
        '         <UITemplateAsDefault>UITemplateAsDefault</UITemplateAsDefault>
        '         <UISystemFlag>UISystemFlag</UISystemFlag>
        '      </UITemplateList>
        'Inputs: strGivenMetaTemplatePath
        'Returns: True and aReturnArraylist or empty aReturnArraylist
        '************************************************************
        Dim objDataSet As DataSet
        Dim objDataRow1 As DataRow
        Dim objOrderedTable As DataTable

        Dim ix As Integer

        Dim objXmlTextReader As XmlTextReader
        Dim objMetaUI As clsMetaTemplates

        Try
            ' Or evaluates both sides, but Len of Nothing is 0, so a Nothing path still reaches
            ' the message without an exception.
            If strGivenMetaTemplatePath Is Nothing Or Len(strGivenMetaTemplatePath) = 0 Then
                MessageBox.Show("Invalid UI Meta Template path: " & strGivenMetaTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            If IO.File.Exists(strGivenMetaTemplatePath) = False Then
                MessageBox.Show("Invalid UI Meta Template path: " & strGivenMetaTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            objDataSet = New DataSet()
            objOrderedTable = New DataTable()
            objXmlTextReader = New XmlTextReader(strGivenMetaTemplatePath)
            objXmlTextReader.XmlResolver = Nothing

            objDataSet.Clear()
            objDataSet.ReadXml(objXmlTextReader)
            'optional feature (use of below statement) -- search specific table only?
            objOrderedTable = objDataSet.Tables("UITemplateList")
            objXmlTextReader.Close()

            ' An empty or mismatched file produces no UITemplateList table when its XML is read,
            ' so both the missing table and a table with zero rows count as format errors.
            If objOrderedTable Is Nothing Then
                MessageBox.Show("Format error." & vbNewLine & strGivenMetaTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
            If objOrderedTable.Rows.Count = 0 Then
                MessageBox.Show("Format error (the template is empty)." & vbNewLine & strGivenMetaTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            'Fetching data from row by row
            aReturnArraylist.Clear()
            ' The list is cleared only after the file passes validation, so on the early False
            ' returns above the caller's list is left as it was.
            For ix = 0 To objOrderedTable.Rows.Count - 1
                objMetaUI = New clsMetaTemplates

                objDataRow1 = objOrderedTable.Rows(ix)

                ' A missing UIType, UIName or UITemplatePath column throws here, and the Catch
                ' returns False with the list possibly partly filled.
                objMetaUI.UIType = objDataRow1("UIType").ToString
                objMetaUI.UIName = objDataRow1("UIName").ToString
                objMetaUI.UITemplatePath = objDataRow1("UITemplatePath").ToString
                ' Rows without a type or a template path are skipped. An empty UIName is accepted.
                If Len(objMetaUI.UIType) = 0 Or Len(objMetaUI.UITemplatePath) = 0 Then
                    Continue For
                End If

                'Check if file existing in harddisk, besides UITemplateAvailable field
                objMetaUI.SelfCheckAvailable()
                If objMetaUI.UITemplateAvailable = True Then
                    ' CBool reads the "True"/"False" text written by the save functions below. A
                    ' blank or DBNull cell throws and ends in the Catch.
                    objMetaUI.UITemplateAsDefault = CBool(objDataRow1("UITemplateAsDefault"))
                    objMetaUI.UISystemFlag = CBool(objDataRow1("UISystemFlag"))

                    aReturnArraylist.Add(objMetaUI)

                    If objMetaUI.UITemplateAsDefault = True Then
                        ' objReturnDefault is ByRef and only assigned when a default row is found.
                        ' With several defaults the last one wins; with none, the caller's value
                        ' is left unchanged.
                        objReturnDefault = objMetaUI
                    End If
                End If
            Next 'ix
            objOrderedTable.Dispose()
            objDataSet.Dispose()

            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ReadMetaUI_General = False
        End Try
    End Function


    ''' <summary>
    ''' Rewrites every UITemplateList row in the destination file from the collection, in collection
    ''' order.
    ''' </summary>
    Public Function SaveMetaGeneralUICollection(ByVal aGivenMetaUICollection As ArrayList, ByVal blnUsingEmptyTemplate As Boolean, ByVal strGivenDestinationPath As String) As Boolean
        ' The existing file is read only to get the table and its columns, since ReadXml infers
        ' them from the data. When blnUsingEmptyTemplate is set or the file is missing, the stock
        ' template supplies them instead, replacing any file at that path.
        If blnUsingEmptyTemplate = True Or IO.File.Exists(strGivenDestinationPath) = False Then
            'blnUsingEmptyTemplate: get an empty template then save
            'No given UI-meta xml file, get an empty template then save
            If MakeCopyFromLatestTemplate_MetaGeneralUI(strGivenDestinationPath) = False Then
                Return False
            End If
        End If

        Dim objDataSet As New DataSet
        Dim objDataRow1 As DataRow
        Dim objOrderedTable As New DataTable
        Dim ix As Integer

        Dim objXmlTextReader As XmlTextReader
        Dim objMetaUI As clsMetaTemplates

        Try
            objXmlTextReader = New XmlTextReader(strGivenDestinationPath)
            objXmlTextReader.XmlResolver = Nothing

            objDataSet.Clear()
            objDataSet.ReadXml(objXmlTextReader)
            'optional feature (use of below statement) -- search specific table only?
            objOrderedTable = objDataSet.Tables("UITemplateList")
            objXmlTextReader.Close()

            If objOrderedTable Is Nothing Then
                MessageBox.Show("Format error." & vbNewLine & strGivenDestinationPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            ElseIf objOrderedTable.Rows.Count = 0 Then
                MessageBox.Show("Format error." & vbNewLine & strGivenDestinationPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
            ' All old rows are removed, so the saved file holds only the given collection. An
            ' empty collection leaves the table with no rows, and a later read would then report a
            ' format error.
            objOrderedTable.Rows.Clear()
            For ix = 0 To aGivenMetaUICollection.Count - 1
                ' CType requires every element to be a clsMetaTemplates; any other object throws
                ' and ends in the Catch.
                objMetaUI = CType(aGivenMetaUICollection.Item(ix), clsMetaTemplates)
                objDataRow1 = objOrderedTable.NewRow

                objDataRow1("UIType") = objMetaUI.UIType
                objDataRow1("UIName") = objMetaUI.UIName
                objDataRow1("UITemplatePath") = objMetaUI.UITemplatePath
                '20120201 Save Available and Default status
                objMetaUI.SelfCheckAvailable()
                objDataRow1("UITemplateAvailable") = objMetaUI.UITemplateAvailable.ToString
                objDataRow1("UITemplateAsDefault") = objMetaUI.UITemplateAsDefault.ToString
                objDataRow1("UISystemFlag") = objMetaUI.UISystemFlag.ToString
                objOrderedTable.Rows.Add(objDataRow1)
            Next 'ix

            ' WriteXml writes the whole DataSet, so any other tables loaded from the file are
            ' written back along with the new rows.
            objDataSet.WriteXml(strGivenDestinationPath)
            objOrderedTable.Dispose()
            objDataSet.Dispose()
            Return True

        Catch ex As Exception
            MessageBox.Show("Write XML file failed (SaveMetaGeneralUICollection)." & vbNewLine & Err.Description, _
                            "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Appends one entry to the UITemplateList file unless an existing entry already has the same
    ''' template path, ignoring case. The stock template is copied in only when the file is missing.
    ''' True is returned both when the entry is added and when it is rejected as a duplicate, so
    ''' True does not mean the file changed.
    ''' </summary>
    Public Function InsertAndSaveMetaGeneralUICollection(ByVal objGivenUITemplateList As clsMetaTemplates, ByVal strGivenDestinationPath As String) As Boolean
        If IO.File.Exists(strGivenDestinationPath) = False Then
            'No given UI-meta xml file, get an empty template then save
            If MakeCopyFromLatestTemplate_MetaGeneralUI(strGivenDestinationPath) = False Then
                Return False
            End If
        End If
        Dim objDataSet As New DataSet
        Dim objDataRow1, objDataRow2 As DataRow
        Dim objOrderedTable As New DataTable

        Dim objXmlTextReader As XmlTextReader
        Dim objMetaUI As clsMetaTemplates
        Dim ix, jx As Integer
        Dim strUIType, strUIName, strUITemplatePath As String
        Dim objMetaUICollection As ArrayList
        Dim blnInsertingAcceptable As Boolean

        Try
            objXmlTextReader = New XmlTextReader(strGivenDestinationPath)
            objXmlTextReader.XmlResolver = Nothing

            objDataSet.Clear()
            objDataSet.ReadXml(objXmlTextReader)
            'optional feature (use of below statement) -- search specific table only?
            objOrderedTable = objDataSet.Tables("UITemplateList")
            objXmlTextReader.Close()

            If objOrderedTable Is Nothing Then
                MessageBox.Show("Format error." & vbNewLine & strGivenDestinationPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
            objMetaUICollection = New ArrayList
            ' The new row is built before the duplicate scan but is added to the table only when
            ' the scan finds no matching path.
            objDataRow2 = objOrderedTable.NewRow
            objDataRow2("UIType") = objGivenUITemplateList.UIType.ToString
            objDataRow2("UIName") = objGivenUITemplateList.UIName.ToString
            objDataRow2("UITemplatePath") = objGivenUITemplateList.UITemplatePath.ToString

            blnInsertingAcceptable = True

            If objOrderedTable.Rows.Count <> 0 Then
                For ix = 0 To objOrderedTable.Rows.Count - 1
                    'Check if acceptable for inserting into current xml file
                    objDataRow1 = objOrderedTable.Rows(ix)

                    strUIType = objDataRow1("UIType").ToString
                    strUIName = objDataRow1("UIName").ToString
                    strUITemplatePath = objDataRow1("UITemplatePath").ToString
                    ' Rows without a type or path are marked for deletion. The file changes only
                    ' when WriteXml runs, and that happens only when the new entry is inserted.
                    If Len(strUIType) = 0 Or Len(strUITemplatePath) = 0 Then
                        objOrderedTable.Rows(ix).Delete()
                    Else
                        objMetaUI = New clsMetaTemplates(strUIType, strUIName, strUITemplatePath)
                        objMetaUICollection.Add(objMetaUI)
                    End If

                    For jx = 0 To objMetaUICollection.Count - 1
                        ' Only UITemplatePath decides a duplicate; the same type and name with a
                        ' different path is accepted. For example, an existing "C:\T\a.xml"
                        ' rejects a new "c:\t\A.XML".
                        If objGivenUITemplateList.UITemplatePath.ToUpper = objMetaUICollection.Item(jx).UITemplatePath.ToUpper Then
                            blnInsertingAcceptable = False
                            Exit For
                        End If
                    Next
                Next 'ix
            End If
            ' With zero rows in the table, the scan is skipped and the entry is always inserted.
            If blnInsertingAcceptable Then
                'Inserting into current xml file
                objGivenUITemplateList.SelfCheckAvailable()
                objDataRow2("UITemplateAvailable") = objGivenUITemplateList.UITemplateAvailable.ToString
                objDataRow2("UITemplateAsDefault") = objGivenUITemplateList.UITemplateAsDefault.ToString
                objDataRow2("UISystemFlag") = objGivenUITemplateList.UISystemFlag.ToString

                objOrderedTable.Rows.Add(objDataRow2)
                objDataSet.WriteXml(strGivenDestinationPath)
            End If

            objOrderedTable.Dispose()
            objDataSet.Dispose()
            Return True

        Catch ex As Exception
            MessageBox.Show("Write XML file failed (Function_InsertAndSaveMetaGeneralUICollection)." & vbNewLine & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try

    End Function

#End Region

End Module
End Namespace
