' Creates, saves, loads and renders XML data files for limits groups, customized queries and
' contacts by round-tripping them through a DataSet. The MakeCopyFromTemplate functions seed a
' destination file from the application's Templates folder and offer a download dialog when the
' template is absent. The save functions then read that file, replace every row of one named table
' with the items of an ArrayList and write the DataSet back. PopulateSingleLimitsFile turns the
' LimitsItem table back into clsLimitsItem objects, and AutoCheckMajorMedium uses it to bring a
' clsLimitsFile's medium settings into line with its file. The two converters apply an XSLT
' stylesheet to make an HTML file beside the source. Failures are mostly reported with a message
' box and a False return rather than an exception.
Imports System.Xml
Imports System.Xml.Xsl
Imports EltaTix.clsLimitsFile
Namespace EPIPHINY
Partial Module modGroup
#Region "[Functions] Single Limits File"
    ''' <summary>
    ''' Resets the destination to the StandardLimits.xml template, overwriting any existing file, so
    ''' SaveLimitsGroupSingle can infer the LimitsItem schema from it. A missing template triggers
    ''' the download dialog first, and False comes back if that dialog reports no success or the
    ''' copy throws.
    ''' </summary>
    Public Function MakeCopyFromTemplate_LimitsSingle(ByVal strGivenDestinationPath As String) As Boolean
        Try
            Dim strTemplatePath As String = g_strApplPath & "\Templates\StandardLimits.xml"
            If Not System.IO.File.Exists(strTemplatePath) Then
                MessageBox.Show("XML template for Standards / Limits is missing, " & vbCrLf & _
                strTemplatePath & vbCrLf & "will download it.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Dim dlg As New EltaTix.frmDownload
                Dim itm As New EltaTix.clsDownloadItem
                itm.SetValuesByLocalPath(strTemplatePath, "")
                dlg.UserSelectedDownloadItem = itm
                dlg.StatusMessage = "Standards / Limits template " & _
                    "(xml file) is missing, please download it from our web site."
                dlg.UserURL = gObviroConst.WebUrl_ObviroWebSite
                dlg.ShowDialog()
                ' Only the dialog's flag is checked here, so if it reports success but the file is
                ' still absent, File.Copy throws and the Catch returns False.
                If dlg.SuccessfullyDone = False Then
                    MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End If
            System.IO.File.Copy(strTemplatePath, strGivenDestinationPath, True)
            Return True
        Catch ex As Exception
            ' Err is VB's global error object, which the Catch fills from the caught exception, so
            ' Description and Number describe that exception.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes the items into the LimitsItem table of the destination file, replacing all of its
    ''' earlier rows. The items are late bound, so any object exposing the nine properties read
    ''' below works. If a property is missing or Nothing, the write throws before WriteXml and the
    ''' file keeps its earlier content.
    ''' </summary>
    Public Function SaveLimitsGroupSingle(ByVal IndividualLimitsItem As System.Collections.ArrayList, ByVal blnUsingEmptyTemplate As Boolean, ByVal strGivenDestinationPath As String) As Boolean
        ' The template is copied before the empty-list check, so with blnUsingEmptyTemplate True
        ' and no items, the destination has already been reset to the template when False is
        ' returned.
        If blnUsingEmptyTemplate = True Or System.IO.File.Exists(strGivenDestinationPath) = False Then
            If Not MakeCopyFromTemplate_LimitsSingle(strGivenDestinationPath) Then
                Return False
            End If
        End If

        If IndividualLimitsItem.Count = 0 Then
            MessageBox.Show("Limits Group is empty.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        ' The reader is created outside the Try, so the Finally can close it on every exit.
        ' Closing it again there after the early close below has no effect.
        Dim myXmlTextReader As XmlTextReader = New XmlTextReader(strGivenDestinationPath)
        ' With no resolver, external resources such as DTDs named in the file are not fetched
        ' while reading.
        myXmlTextReader.XmlResolver = Nothing
        Dim myDataSet As DataSet = New DataSet
        Dim myDataRow As DataRow
        Dim myDataTable As DataTable = New DataTable

        Try
            myDataSet.Clear()
            myDataSet.ReadXml(myXmlTextReader)
            ' ReadXml infers tables from the file's content. LimitsItem exists only if the file
            ' holds LimitsItem elements or an inline schema, and otherwise the lookup yields
            ' Nothing.
            myDataTable = myDataSet.Tables("LimitsItem")
            ' The reader must release the file here, because WriteXml below reopens the same path
            ' for writing.
            myXmlTextReader.Close()

            If myDataTable Is Nothing Then
                MessageBox.Show("Format error." & vbCrLf & strGivenDestinationPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            ' Clearing first makes the save a full replacement rather than an append. Any other
            ' tables in the DataSet are written back unchanged.
            myDataTable.Rows.Clear()

            For i As Integer = 0 To IndividualLimitsItem.Count - 1
                myDataRow = myDataTable.NewRow()
                ' Each column name must exist in the inferred table, or Item throws and the Catch
                ' returns False.
                myDataRow.Item("RegulationName") = IndividualLimitsItem.Item(i).RegulationName.ToString
                myDataRow.Item("ParameterName") = IndividualLimitsItem.Item(i).ParameterName.ToString
                myDataRow.Item("LimitsValue") = IndividualLimitsItem.Item(i).LimitsValue.ToString
                myDataRow.Item("LimitsMedium") = IndividualLimitsItem.Item(i).LimitsMedium.ToString
                myDataRow.Item("LimitsUnit") = IndividualLimitsItem.Item(i).LimitsUnit.ToString
                myDataRow.Item("ParameterCas") = IndividualLimitsItem.Item(i).ParameterCas.ToString
                myDataRow.Item("LimitsQualifier") = IndividualLimitsItem.Item(i).LimitsQualifier.ToString
                myDataRow.Item("LimitsStatus") = IndividualLimitsItem.Item(i).LimitsStatus.ToString
                myDataRow.Item("LimitsComments") = IndividualLimitsItem.Item(i).LimitsComments.ToString
                myDataTable.Rows.Add(myDataRow)
            Next

            ' Writes the whole DataSet back to the same path without an inline schema, because
            ' WriteXml(String) defaults to IgnoreSchema.
            myDataSet.WriteXml(strGivenDestinationPath)
            ' Accepting changes after the write only resets row states in memory and does not
            ' affect the file already written.
            myDataTable.AcceptChanges()
            myDataSet.AcceptChanges()
            myDataSet.Dispose()

            Return True
        Catch ex As Exception
            MessageBox.Show("Error @ [Function_SaveLimitsGroupSingle]" & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        Finally
            myXmlTextReader.Close()
        End Try
    End Function

    ''' <summary>
    ''' Fills aReturnArrayList with one clsLimitsItem per usable LimitsItem row. The caller's list
    ''' must already exist, since it is cleared and filled in place. Every validation failure
    ''' returns before the Clear, so the list is left as it was.
    ''' </summary>
    Public Function PopulateSingleLimitsFile(ByVal strGivenTemplateFilePath As String, ByRef aReturnArrayList As System.Collections.ArrayList) As Boolean
        Try
            ' Len also returns 0 for Nothing, so the explicit Nothing test only makes that case
            ' plain.
            If strGivenTemplateFilePath Is Nothing OrElse Len(strGivenTemplateFilePath) = 0 Then
                MessageBox.Show("Invalid limits file path", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            If System.IO.File.Exists(strGivenTemplateFilePath) = False Then
                MessageBox.Show("File does not exist: " & vbCrLf & strGivenTemplateFilePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            Dim xlsXmlReader As XmlTextReader = New XmlTextReader(strGivenTemplateFilePath)
            xlsXmlReader.XmlResolver = Nothing
            Dim xlsDataSet As New DataSet
            Dim objDataRow As DataRow
            Dim xlsDataTable As New DataTable

            xlsDataSet.Clear()
            ' The inner Finally closes the reader even when ReadXml throws, and the exception then
            ' reaches the outer Catch.
            Try
                xlsDataSet.ReadXml(xlsXmlReader)
            Finally
                xlsXmlReader.Close()
            End Try

            If xlsDataSet.Tables("LimitsItem") Is Nothing Then
                MessageBox.Show("Invalid file format of Limits File: " & strGivenTemplateFilePath, g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            ' Only a table with no rows at all is rejected. A file whose rows all lack a required
            ' field still returns True, with an empty list.
            If xlsDataSet.Tables("LimitsItem").Rows.Count = 0 Then
                MessageBox.Show("Empty Limits File: " & strGivenTemplateFilePath, g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            xlsDataTable = xlsDataSet.Tables("LimitsItem")
            aReturnArrayList.Clear()

            For i As Integer = 0 To xlsDataTable.Rows.Count - 1
                objDataRow = xlsDataTable.Rows.Item(i)
                ' RegulationName, ParameterName and LimitsValue must each be non-null and
                ' non-empty, or the row is skipped silently. A column absent from the inferred
                ' table makes Item throw, which fails the whole load.
                If objDataRow.Item("RegulationName") IsNot DBNull.Value AndAlso _
                    Len(objDataRow.Item("RegulationName")) <> 0 Then
                    If objDataRow.Item("ParameterName") IsNot DBNull.Value AndAlso _
                        Len(objDataRow.Item("ParameterName")) <> 0 Then
                        If objDataRow.Item("LimitsValue") IsNot DBNull.Value AndAlso _
                            Len(objDataRow.Item("LimitsValue")) <> 0 Then

                            Dim aLimitsItem As New EltaTix.clsLimitsItem
                            ' The three required values are assigned straight from the row, while
                            ' the optional ones below go through ToString.
                            aLimitsItem.RegulationName = objDataRow.Item("RegulationName")
                            aLimitsItem.ParameterName = objDataRow.Item("ParameterName")
                            aLimitsItem.LimitsValue = objDataRow.Item("LimitsValue")

                            ' Optional fields that are null or empty keep whatever default
                            ' clsLimitsItem gives them.
                            If objDataRow.Item("LimitsMedium") IsNot DBNull.Value AndAlso _
                                Len(objDataRow.Item("LimitsMedium")) <> 0 Then
                                aLimitsItem.LimitsMedium = objDataRow.Item("LimitsMedium").ToString
                            End If

                            If objDataRow.Item("LimitsUnit") IsNot DBNull.Value AndAlso _
                                Len(objDataRow.Item("LimitsUnit")) <> 0 Then
                                aLimitsItem.LimitsUnit = objDataRow.Item("LimitsUnit").ToString
                            End If

                            If objDataRow.Item("ParameterCas") IsNot DBNull.Value AndAlso _
                                Len(objDataRow.Item("ParameterCas")) <> 0 Then
                                aLimitsItem.ParameterCas = objDataRow.Item("ParameterCas").ToString
                            End If

                            If objDataRow.Item("LimitsQualifier") IsNot DBNull.Value AndAlso _
                                Len(objDataRow.Item("LimitsQualifier")) <> 0 Then
                                aLimitsItem.LimitsQualifier = objDataRow.Item("LimitsQualifier").ToString
                            End If

                            If objDataRow.Item("LimitsStatus") IsNot DBNull.Value AndAlso _
                                Len(objDataRow.Item("LimitsStatus")) <> 0 Then
                                aLimitsItem.LimitsStatus = objDataRow.Item("LimitsStatus").ToString
                            End If

                            If objDataRow.Item("LimitsComments") IsNot DBNull.Value AndAlso _
                                Len(objDataRow.Item("LimitsComments")) <> 0 Then
                                aLimitsItem.LimitsComments = objDataRow.Item("LimitsComments").ToString
                            End If

                            aReturnArrayList.Add(aLimitsItem)
                        End If
                    End If
                End If
            Next

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Renders a meta limits XML file as HTML through an XSLT stylesheet. The output path is ByRef,
    ''' so a caller who passes it empty gets back the generated path. For example,
    ''' C:\data\groupA.xml yields C:\data\groupA.html.
    ''' </summary>
    Public Function ConvertMetaLimitsXMLtoSimpleHTML(ByVal strGivenMetaGroupListPath As String, _
                ByVal strGivenResolverFilePath As String, ByRef strReturnSingleListFilePath As String) _
                As Boolean
        Try
            Dim xsltTransform As New XslCompiledTransform()

            If Len(strReturnSingleListFilePath) = 0 Then
                strReturnSingleListFilePath = System.IO.Path.GetDirectoryName(strGivenMetaGroupListPath) & "\" _
                    & System.IO.Path.GetFileNameWithoutExtension(strGivenMetaGroupListPath) & ".html"
            End If

            ' The parameter is ByVal, so substituting the default MetaLimits.xslt path does not
            ' change the caller's value. A False from the template check aborts before any output
            ' is written.
            If Len(strGivenResolverFilePath) = 0 Then
                strGivenResolverFilePath = g_strApplPath & "\Templates\MetaLimits.xslt"
                If Not CheckAndDownloadLatestTemplate_XSLT(strGivenResolverFilePath) Then
                    Return False
                End If
            End If

            ' Load compiles the stylesheet, and Transform reads the source file and writes the
            ' output file, replacing any file already at that path.
            xsltTransform.Load(strGivenResolverFilePath)
            xsltTransform.Transform(strGivenMetaGroupListPath, strReturnSingleListFilePath)
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Checks a limits file object against the items in its own file and updates it when they
    ''' differ. blnNeedFresh is cleared first, so it reports only what this call found. It comes
    ''' back True when the major medium or the list of mediums changed.
    ''' </summary>
    Public Function AutoCheckMajorMedium(ByRef objGivenLimitsFile As EltaTix.clsLimitsFile, ByRef blnNeedFresh As Boolean) As Boolean
        Try
            Dim objLimitsIteams As New System.Collections.ArrayList
            Dim objCopiedLimistFile As EltaTix.clsLimitsFile
            blnNeedFresh = False

            If PopulateSingleLimitsFile(objGivenLimitsFile.LimitsFilePath, objLimitsIteams) = False Then
                Return False
            End If

            ' A file whose rows were all skipped for missing required fields gives an empty list,
            ' and that ends here with False.
            If objLimitsIteams.Count = 0 Then
                Return False
            End If

            Dim strNewMajorMediumName As String
            Dim i As Integer

            ' The first item's medium is taken as the major medium. The comparison ignores case,
            ' so a change from "Water" to "water" neither sets the flag nor updates the object.
            strNewMajorMediumName = objLimitsIteams(0).LimitsMedium
            If objGivenLimitsFile.MajorMedium.ToLower <> strNewMajorMediumName.ToLower Then
                blnNeedFresh = True
                objGivenLimitsFile.MajorMedium = strNewMajorMediumName
            End If

            ' The copy is taken after the major-medium update, so it carries the new value. Its
            ' medium list is then rebuilt from the items in file order, one AddMediumName call per
            ' item.
            objCopiedLimistFile = New EltaTix.clsLimitsFile
            objCopiedLimistFile.CopyLimistFilePropertiesFrom(objGivenLimitsFile)
            objCopiedLimistFile.ClearAllMediums()

            For i = 0 To objLimitsIteams.Count - 1
                objCopiedLimistFile.AddMediumName(objLimitsIteams(i).LimitsMedium)
            Next i

            ' Two zero totals leave nothing to compare. Different totals mean a refresh, and equal
            ' totals fall through to an index-by-index comparison that ignores case. For example,
            ' "Water" versus "water" at index 0 matches, but "Water" versus "soil" there sets the
            ' flag, even if the same names appear elsewhere in the other order.
            If objGivenLimitsFile.AllOtherMediumsTotal = objCopiedLimistFile.AllOtherMediumsTotal AndAlso _
                objGivenLimitsFile.AllOtherMediumsTotal = 0 Then
                ' do nothing
            Else
                If objGivenLimitsFile.AllOtherMediumsTotal <> objCopiedLimistFile.AllOtherMediumsTotal Then
                    blnNeedFresh = True
                Else
                    For i = 0 To objGivenLimitsFile.AllOtherMediumsTotal - 1
                        If objGivenLimitsFile.AllMediumValues(i).ToLower <> objCopiedLimistFile.AllMediumValues(i).ToLower Then
                            blnNeedFresh = True
                            Exit For
                        End If
                    Next i
                End If
            End If

            ' The rebuilt properties are copied back into the caller's object only when a
            ' difference was found, and this also covers the case where only the major medium
            ' changed.
            If blnNeedFresh Then
                objGivenLimitsFile.CopyLimistFilePropertiesFrom(objCopiedLimistFile)
            End If

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Works like ConvertMetaLimitsXMLtoSimpleHTML, but its default stylesheet is
    ''' StandardLimits.xslt. The output path is again derived beside the source file when passed
    ''' empty, and handed back through the ByRef parameter.
    ''' </summary>
    Public Function ConvertSingleLimitsXMLtoHTML(ByVal strGivenLimitsGroupListPath As String, _
                ByVal strGivenResolverFilePath As String, ByRef strReturnSingleListFilePath As String) _
                As Boolean
        Try
            Dim xsltTransform As New XslCompiledTransform()

            If Len(strReturnSingleListFilePath) = 0 Then
                strReturnSingleListFilePath = System.IO.Path.GetDirectoryName(strGivenLimitsGroupListPath) & "\" _
                    & System.IO.Path.GetFileNameWithoutExtension(strGivenLimitsGroupListPath) & ".html"
            End If

            If Len(strGivenResolverFilePath) = 0 Then
                strGivenResolverFilePath = g_strApplPath & "\Templates\StandardLimits.xslt"
                If Not CheckAndDownloadLatestTemplate_XSLT(strGivenResolverFilePath) Then
                    Return False
                End If
            End If

            xsltTransform.Load(strGivenResolverFilePath)
            xsltTransform.Transform(strGivenLimitsGroupListPath, strReturnSingleListFilePath)
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
#End Region

#Region "[Functions] Customerized Query"
    ''' <summary>
    ''' Resets the destination to the CustomizedQuery.xml template, offering the download dialog
    ''' when it is missing. SaveCustomerizedQuery relies on the template to supply the SavedQuery
    ''' table's schema.
    ''' </summary>
    Public Function MakeCopyFromTemplate_CustomerizedQuery(ByVal strGivenDestinationPath As String) As Boolean
        Try
            Dim strTemplatePath As String = g_strApplPath & "\Templates\CustomizedQuery.xml"
            If Not System.IO.File.Exists(strTemplatePath) Then
                MessageBox.Show("XML template for CustomerizedQuery Group is missing, " & vbCrLf & _
                strTemplatePath & vbCrLf & "will download it.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Dim dlg As New EltaTix.frmDownload
                Dim itm As New EltaTix.clsDownloadItem
                itm.SetValuesByLocalPath(strTemplatePath, "")
                dlg.UserSelectedDownloadItem = itm
                dlg.StatusMessage = "Customerized Query template " & _
                    "(xml file) is missing, please download it from our web site."
                dlg.UserURL = gObviroConst.WebUrl_ObviroWebSite
                dlg.ShowDialog()
                If dlg.SuccessfullyDone = False Then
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

    ''' <summary>
    ''' Replaces every row of the SavedQuery table in the destination file with the given late-bound
    ''' query items. The order of steps matches SaveLimitsGroupSingle: seed from the template,
    ''' reject an empty list, read, clear, fill, then write.
    ''' </summary>
    Public Function SaveCustomerizedQuery(ByVal aGivenAllCustomerizedQueryItems As System.Collections.ArrayList, ByVal blnUsingEmptyTemplate As Boolean, ByVal strGivenDestinationPath As String) As Boolean
        If blnUsingEmptyTemplate = True Or System.IO.File.Exists(strGivenDestinationPath) = False Then
            If Not MakeCopyFromTemplate_CustomerizedQuery(strGivenDestinationPath) Then
                Return False
            End If
        End If

        If aGivenAllCustomerizedQueryItems.Count = 0 Then
            MessageBox.Show("CustomerizedQuery Group is empty.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        Dim myXmlTextReader As XmlTextReader = New XmlTextReader(strGivenDestinationPath)
        myXmlTextReader.XmlResolver = Nothing
        Dim myDataSet As DataSet = New DataSet
        Dim myDataRow As DataRow
        Dim myDataTable As DataTable = New DataTable

        Try
            myDataSet.Clear()
            myDataSet.ReadXml(myXmlTextReader)
            ' SavedQuery is inferred from the file's content, so a template without SavedQuery
            ' elements leads to the format error below.
            myDataTable = myDataSet.Tables("SavedQuery")
            ' The file must be released before WriteXml reopens the same path for writing.
            myXmlTextReader.Close()

            If myDataTable Is Nothing Then
                MessageBox.Show("Format error." & vbCrLf & strGivenDestinationPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            myDataTable.Rows.Clear()

            For i As Integer = 0 To aGivenAllCustomerizedQueryItems.Count - 1
                myDataRow = myDataTable.NewRow()
                myDataRow.Item("SQL_Name") = aGivenAllCustomerizedQueryItems.Item(i).SQL_Name.ToString
                ' The column here is named AsPhase, while the item property is SQL_AsPhase, so the
                ' names do not match one to one.
                myDataRow.Item("AsPhase") = aGivenAllCustomerizedQueryItems.Item(i).SQL_AsPhase.ToString
                myDataRow.Item("SQL_Statement") = aGivenAllCustomerizedQueryItems.Item(i).SQL_Statement.ToString
                myDataRow.Item("SQL_Select") = aGivenAllCustomerizedQueryItems.Item(i).SQL_Select.ToString
                myDataRow.Item("SQL_From") = aGivenAllCustomerizedQueryItems.Item(i).SQL_From.ToString
                myDataRow.Item("SQL_Where") = aGivenAllCustomerizedQueryItems.Item(i).SQL_Where.ToString
                myDataRow.Item("SQL_Order") = aGivenAllCustomerizedQueryItems.Item(i).SQL_Order.ToString
                myDataRow.Item("SQL_Having") = aGivenAllCustomerizedQueryItems.Item(i).SQL_Having.ToString
                myDataTable.Rows.Add(myDataRow)
            Next

            ' WriteXml rewrites the whole DataSet, so other tables from the template are kept, and
            ' no inline schema is written.
            myDataSet.WriteXml(strGivenDestinationPath)
            myDataTable.AcceptChanges()
            myDataSet.AcceptChanges()
            myDataSet.Dispose()

            Return True
        Catch ex As Exception
            MessageBox.Show("Error @ [Function_SaveCustomerizedQuery]" & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        Finally
            myXmlTextReader.Close()
        End Try
    End Function
#End Region

#Region "[Function] Population Contacts"
    ''' <summary>
    ''' Resets the destination to the Contact.xml template, overwriting any file already there. A
    ''' missing template is first offered through the download dialog, and False comes back if that
    ''' fails or the copy throws.
    ''' </summary>
    Public Function MakeCopyFromTemplate_Contacts(ByVal strGivenDestinationPath As String) As Boolean
        Try
            Dim strTemplatePath As String = g_strApplPath & "\Templates\Contact.xml"
            If Not System.IO.File.Exists(strTemplatePath) Then
                MessageBox.Show("XML template for Contact is missing, " & vbCrLf & _
                strTemplatePath & vbCrLf & "will download it.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Dim dlg As New EltaTix.frmDownload
                Dim itm As New EltaTix.clsDownloadItem
                itm.SetValuesByLocalPath(strTemplatePath, "")
                dlg.UserSelectedDownloadItem = itm
                dlg.StatusMessage = "Contact template " & _
                    "(xml file) is missing, please download it from our web site."
                dlg.UserURL = gObviroConst.WebUrl_ObviroWebSite
                dlg.ShowDialog()
                If dlg.SuccessfullyDone = False Then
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

#End Region

End Module
End Namespace
