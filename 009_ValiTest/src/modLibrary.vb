' Reads and writes the application's XML library and template files through DataSets, and turns
' their rows into clsValidValueList and clsTableField lists or ComboBox items. Writers follow one
' order: make sure the destination exists, if needed by copying a template from
' g_strApplPath\Templates or through a template-copy routine, read it with an XmlTextReader, take
' one named table, clear or keep its rows, add one row per object, and write the whole DataSet
' back to the same path. Failures end in a False return, most of them after a message box. Option
' Compare Text makes = and <> on strings ignore case.
Option Compare Text

Imports Microsoft.Office.Interop

Imports MathParser


Imports EltaTix


Module modLibrary


    ''' <summary>
    ''' Puts a fresh copy of the general Parameter template at strGivenPath and overwrites any file
    ''' already there. When the template is absent, frmDownload is opened for it first, and the copy
    ''' is only attempted if that form reports SuccessfullyDone. Returns False when the user does
    ''' not complete the download or when the copy throws.
    ''' </summary>
    Public Function WriteDummyParameterLibrary(ByVal strGivenPath As String) As Boolean

        Dim strSourceFile As String = g_strApplPath & "\Templates\Parameter.xml"

        Try

            If Not IO.File.Exists(strSourceFile) Then


                Dim thisForm As New frmDownload()

                Dim thisFile As New clsDownloadItem()

                thisFile.SetValuesByLocalPath(strSourceFile, "")
                thisForm.UserSelectedDownloadItem = thisFile

                thisForm.StatusMessage = "The general Parameter Library template (xml file) is missing, please download it from our web site."
                thisForm.UserURL = gValiTestConst.WebUrl_ObviroWebSite

                ' ShowDialog blocks until the form closes, so SuccessfullyDone is read only after
                ' the user has finished with the download.
                thisForm.ShowDialog()

                If Not thisForm.SuccessfullyDone Then

                    System.Windows.Forms.MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", "ERROR", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                    Return False

                End If
            End If

            ' The third argument True lets File.Copy overwrite an existing destination. A copy
            ' that still fails, for example because the template file is still not there after the
            ' form closed, throws and is reported by the Catch below.
            IO.File.Copy(strSourceFile, strGivenPath, True)
            Return True

        Catch ex As Exception

            ' In a VB Catch block the Err object reflects the caught exception, so Err.Description
            ' and Err.Number describe ex here.
            System.Windows.Forms.MessageBox.Show(Err.Description, _
                                                 "Error: " & Err.Number.ToString, _
                                                 Windows.Forms.MessageBoxButtons.OK, _
                                                  Windows.Forms.MessageBoxIcon.Error)


            Return False
        End Try

    End Function

    ''' <summary>
    ''' Works the same way as WriteDummyParameterLibrary, but for the Location template. Only the
    ''' source file name and the message text differ.
    ''' </summary>
    Public Function WriteDummyLocationLibrary(ByVal strGivenPath As String) As Boolean

        Dim strSourceFile As String = g_strApplPath & "\Templates\Location.xml"

        Try

            If Not IO.File.Exists(strSourceFile) Then


                Dim thisForm As New frmDownload()

                Dim thisFile As New clsDownloadItem()

                thisFile.SetValuesByLocalPath(strSourceFile, "")
                thisForm.UserSelectedDownloadItem = thisFile

                thisForm.StatusMessage = "The general Location Library template (xml file) is missing, please download it from our web site."
                thisForm.UserURL = gValiTestConst.WebUrl_ObviroWebSite

                thisForm.ShowDialog()

                If Not thisForm.SuccessfullyDone Then

                    System.Windows.Forms.MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", "ERROR", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                    Return False

                End If
            End If

            IO.File.Copy(strSourceFile, strGivenPath, True)
            Return True

        Catch ex As Exception

            System.Windows.Forms.MessageBox.Show(Err.Description, _
                                                 "Error: " & Err.Number.ToString, _
                                                 Windows.Forms.MessageBoxButtons.OK, _
                                                  Windows.Forms.MessageBoxIcon.Error)


            Return False
        End Try

    End Function


    ''' <summary>
    ''' Rewrites the DataSet table of a group template so that it holds exactly one row, whose
    ''' DataSetPath column is strGivenDatasetPath. Every other table read from the file is written
    ''' back unchanged.
    ''' </summary>
    Public Function SetDatasetPathToAnyGroupFile(ByVal strGivenGroupTemplatePath As String, _
                                    ByVal strGivenDatasetPath As String) As Boolean

        ' If either argument is Nothing, the method returns False without a message.
        If strGivenDatasetPath Is Nothing Or strGivenGroupTemplatePath Is Nothing Then Return False
        ' An empty dataset path leaves nothing to record, so the call succeeds without opening the
        ' file.
        If Len(strGivenDatasetPath) = 0 Then Return True
        ' Or evaluates both parts. File.Exists returns False rather than throwing for an empty
        ' path, so an empty template path reaches the message.
        If Len(strGivenGroupTemplatePath) = 0 Or Not IO.File.Exists(strGivenGroupTemplatePath) Then
            Windows.Forms.MessageBox.Show("File does not exist: " & strGivenGroupTemplatePath, _
                                          "ERROR", _
                                          Windows.Forms.MessageBoxButtons.OK, _
                                          Windows.Forms.MessageBoxIcon.Error)
            Return False
        End If


        Try

            Dim thisXmlTextReader As New Xml.XmlTextReader(strGivenGroupTemplatePath)
            ' With no resolver, the reader does not fetch external resources such as DTDs or
            ' entities that the file references.
            thisXmlTextReader.XmlResolver = Nothing

            Dim thisDataSet As New DataSet()
            Dim thisDT As New DataTable()

            Dim thisDataRow As DataRow

            thisDataSet.Clear()
            ' ReadXml infers tables and columns from the document, so a table named DataSet exists
            ' only if the file contains elements of that name.
            thisDataSet.ReadXml(thisXmlTextReader)

            ' Tables(name) returns Nothing when no table of that name was inferred, and the check
            ' below turns that into a format error.
            thisDT = thisDataSet.Tables("DataSet")

            ' The reader holds the file open, so it must be closed before WriteXml writes to the
            ' same path.
            thisXmlTextReader.Close()


            If thisDT Is Nothing Then
                Windows.Forms.MessageBox.Show("Format error." & vbCrLf & strGivenGroupTemplatePath, _
                                              "ERROR", _
                                              Windows.Forms.MessageBoxButtons.OK, _
                                              Windows.Forms.MessageBoxIcon.Warning)
                Return False
            End If

            ' All existing rows are dropped first, so the table ends with the single new row
            ' whatever it held before.
            thisDT.Rows.Clear()
            thisDataRow = thisDT.NewRow()

            ' Assigning by column name throws if the file had no DataSetPath column, and the Catch
            ' then reports it.
            thisDataRow("DataSetPath") = strGivenDatasetPath
            thisDT.Rows.Add(thisDataRow)

            ' WriteXml writes the whole DataSet as data only, so the other tables read above
            ' survive the rewrite.
            thisDataSet.WriteXml(strGivenGroupTemplatePath)

            ' AcceptChanges only resets the in-memory row states; the file has already been
            ' written at this point.
            thisDT.AcceptChanges()
            thisDataSet.AcceptChanges()
            thisDataSet.Dispose()

            Return True


        Catch ex As Exception

            Windows.Forms.MessageBox.Show("Error@[F_SetDatasetPathToAnyGroupFile]" & vbCrLf & Err.Description, _
                                          "Error: " & Err.Number.ToString, _
                                          Windows.Forms.MessageBoxButtons.OK, _
                                          Windows.Forms.MessageBoxIcon.Warning)


            GC.Collect()

            Return False
        End Try


    End Function


    ''' <summary>
    ''' Copies the Parameter template to strGivenDestinationPath and overwrites it. If the template
    ''' is missing, the user is warned and offered a download first. SaveParameterGroupSingle relies
    ''' on this to give the destination the expected XML layout before filling it.
    ''' </summary>
    Public Function MakeCopyFromTemplate_ParameterGroupSingle(ByVal strGivenDestinationPath As String) As Boolean

        Dim strSourceFile As String = g_strApplPath & "\Templates\Parameter.xml"

        Try

            If Not IO.File.Exists(strSourceFile) Then
                ' The warning names the missing path before the download form opens, so the user
                ' sees it even if they then cancel the download.
                System.Windows.Forms.MessageBox.Show("XML template for Parameter is missing, " & vbCrLf & _
                                                      strSourceFile & vbCrLf & _
                                                      "will download it.", _
                                                      "System error", _
                                                      Windows.Forms.MessageBoxButtons.OK, _
                                                      Windows.Forms.MessageBoxIcon.Warning)


                Dim thisForm As New frmDownload()

                Dim thisFile As New clsDownloadItem()

                thisFile.SetValuesByLocalPath(strSourceFile, "")
                thisForm.UserSelectedDownloadItem = thisFile

                thisForm.StatusMessage = "Parameter template (xml file) is missing, please download it from our web site."
                thisForm.UserURL = gValiTestConst.WebUrl_ObviroWebSite

                thisForm.ShowDialog()

                If Not thisForm.SuccessfullyDone Then

                    System.Windows.Forms.MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", "System Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                    Return False


                End If
            End If

            IO.File.Copy(strSourceFile, strGivenDestinationPath, True)

            Return True

        Catch ex As Exception

            System.Windows.Forms.MessageBox.Show(Err.Description, _
                                                 "Error: " & Err.Number.ToString, _
                                            Windows.Forms.MessageBoxButtons.OK, _
                                            Windows.Forms.MessageBoxIcon.Error)

            Return False

        End Try


    End Function

    ''' <summary>
    ''' Writes a list of parameter objects into the Parameter table of an XML file and replaces all
    ''' rows there. Elements are Objects from the ArrayList and their members are resolved at run
    ''' time. Each element therefore only needs members named ParameterName, AltNamesTotal,
    ''' AltNames, AltCasNumsTotal, AltCasNums, CasNum, Medium and Unit. When blnUsingEmptyTemplate
    ''' is True or the destination does not exist, the file is first reset from the Parameter
    ''' template.
    ''' </summary>
    Public Function SaveParameterGroupSingle(ByVal aGivenArrayListSavedParameterInfo As ArrayList, _
                                             ByVal blnUsingEmptyTemplate As Boolean, _
                                             ByVal strGivenDestinationPath As String) As Boolean

        If (blnUsingEmptyTemplate) Or Not IO.File.Exists(strGivenDestinationPath) Then
            If Not MakeCopyFromTemplate_ParameterGroupSingle(strGivenDestinationPath) Then
                Return False
            End If

        End If

        ' The template copy above happens before this check, so an empty list still leaves the
        ' destination reset to the bare template whenever that branch ran.
        If aGivenArrayListSavedParameterInfo.Count = 0 Then
            Windows.Forms.MessageBox.Show("Parameter Group is empty.", "ERROR", _
                                          Windows.Forms.MessageBoxButtons.OK, _
                                          Windows.Forms.MessageBoxIcon.Warning)
            Return False
        End If

        ' The reader is created outside the Try so that the Catch below can reach it and close it.
        Dim thisXmlTextReader As New Xml.XmlTextReader(strGivenDestinationPath)
        thisXmlTextReader.XmlResolver = Nothing

        Dim thisDataSet As New DataSet()
        Dim thisDT As New DataTable()

        Dim thisDataRow As DataRow

        Dim intAddIndex As Integer

        Dim intSavedMultiplicity As Integer

        Dim intIndexSanSamplingLoc As Integer

        ' Both strings are reset for every parameter inside the loop; the initial empty value only
        ' keeps them from being read unassigned.
        Dim strAltNames As String = ""
        Dim strAltCasNums As String = ""

        Try

            thisDataSet.Clear()
            thisDataSet.ReadXml(thisXmlTextReader)


            thisDT = thisDataSet.Tables("Parameter")

            thisXmlTextReader.Close()

            If thisDT Is Nothing Then
                Windows.Forms.MessageBox.Show("Format error." & vbCrLf & strGivenDestinationPath, "ERROR", _
                                              Windows.Forms.MessageBoxButtons.OK, _
                                              Windows.Forms.MessageBoxIcon.Warning)
                Return False
            End If

            ' Existing rows are discarded, so the file will hold exactly the rows built from the
            ' list, in list order.
            thisDT.Rows.Clear()


            For intIndexSanSamplingLoc = 0 To aGivenArrayListSavedParameterInfo.Count - 1

                thisDataRow = thisDT.NewRow()

                ' ParameterName is resolved at run time on an Object, so an element without it
                ' throws, and the whole save fails through the Catch.
                thisDataRow("ParameterName") = aGivenArrayListSavedParameterInfo(intIndexSanSamplingLoc).ParameterName.ToString

                strAltNames = ""
                strAltCasNums = ""
                ' AltNamesTotal sets how many AltNames entries are read, from index 0 to count
                ' minus 1.
                intSavedMultiplicity = CInt(aGivenArrayListSavedParameterInfo(intIndexSanSamplingLoc).AltNamesTotal)

                ' Alternative names are packed into one string: each name is prefixed by a
                ' [-#index] marker, and a final marker carrying the count closes the string. For
                ' two names A and B the result is [-#0]A[-#1]B[-#2]. With a count of 0 the column
                ' is an empty string.
                If intSavedMultiplicity > 0 Then
                    For intAddIndex = 0 To intSavedMultiplicity - 1
                        strAltNames = strAltNames & "[-#" & intAddIndex & "]" & aGivenArrayListSavedParameterInfo(intIndexSanSamplingLoc).AltNames(intAddIndex)
                    Next
                    strAltNames = strAltNames & "[-#" & intSavedMultiplicity & "]"
                End If

                thisDataRow("AltNames") = strAltNames
                thisDataRow("AltNamesTotal") = intSavedMultiplicity

                ' intSavedMultiplicity is reused for the CAS number count once the name count has
                ' been stored.
                intSavedMultiplicity = CInt(aGivenArrayListSavedParameterInfo(intIndexSanSamplingLoc).AltCasNumsTotal)

                ' CAS numbers use the same [-#i] packing as the names, so a single number X gives
                ' [-#0]X[-#1].
                If intSavedMultiplicity > 0 Then
                    For intAddIndex = 0 To intSavedMultiplicity - 1
                        strAltCasNums = strAltCasNums & "[-#" & intAddIndex & "]" & aGivenArrayListSavedParameterInfo(intIndexSanSamplingLoc).AltCasNums(intAddIndex)
                    Next
                    strAltCasNums = strAltCasNums & "[-#" & intSavedMultiplicity & "]"
                End If

                thisDataRow("AltCasNums") = strAltCasNums
                thisDataRow("AltCasNumsTotal") = intSavedMultiplicity

                ' ToString is called on each run-time-resolved value, so a Nothing property throws
                ' and aborts the save.
                thisDataRow("CasNum") = aGivenArrayListSavedParameterInfo(intIndexSanSamplingLoc).CasNum.ToString
                thisDataRow("Medium") = aGivenArrayListSavedParameterInfo(intIndexSanSamplingLoc).Medium.ToString
                thisDataRow("Unit") = aGivenArrayListSavedParameterInfo(intIndexSanSamplingLoc).Unit.ToString


                thisDT.Rows.Add(thisDataRow)

            Next

            ' The file is written only after every row has been built, so a failure inside the
            ' loop leaves it as it was after any template reset.
            thisDataSet.WriteXml(strGivenDestinationPath)

            thisDT.AcceptChanges()
            thisDataSet.AcceptChanges()
            thisDataSet.Dispose()

            Return True

        Catch ex As Exception

            ' Close can be called on a reader that is already closed. Here it covers a ReadXml
            ' that threw before the reader was closed above.
            thisXmlTextReader.Close()

            Windows.Forms.MessageBox.Show("Error @ [F_SaveParameterGroupSingle]" & vbCrLf & Err.Description, _
                                                 "Error: " & Err.Number.ToString, _
                                                 Windows.Forms.MessageBoxButtons.OK, _
                                                 Windows.Forms.MessageBoxIcon.Warning)

            GC.Collect()
            Return False

        End Try

    End Function


    ''' <summary>
    ''' Location counterpart of MakeCopyFromTemplate_ParameterGroupSingle, used by
    ''' SaveLocationGroupSingle. Only the template name and the messages differ.
    ''' </summary>
    Public Function MakeCopyFromTemplate_LocationGroupSingle(ByVal strGivenDestinationPath As String) As Boolean

        Dim strSourceFile As String = g_strApplPath & "\Templates\Location.xml"

        Try

            If Not IO.File.Exists(strSourceFile) Then
                System.Windows.Forms.MessageBox.Show("XML template for Location is missing, " & vbCrLf & _
                                                      strSourceFile & vbCrLf & _
                                                      "will download it.", _
                                                      "System error", _
                                                      Windows.Forms.MessageBoxButtons.OK, _
                                                      Windows.Forms.MessageBoxIcon.Warning)


                Dim thisForm As New frmDownload()

                Dim thisFile As New clsDownloadItem()

                thisFile.SetValuesByLocalPath(strSourceFile, "")
                thisForm.UserSelectedDownloadItem = thisFile

                thisForm.StatusMessage = "Location template (xml file) is missing, please download it from our web site."
                thisForm.UserURL = gValiTestConst.WebUrl_ObviroWebSite

                thisForm.ShowDialog()

                If Not thisForm.SuccessfullyDone Then

                    System.Windows.Forms.MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", "System Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                    Return False


                End If
            End If

            IO.File.Copy(strSourceFile, strGivenDestinationPath, True)

            Return True

        Catch ex As Exception

            System.Windows.Forms.MessageBox.Show(Err.Description, _
                                                 "Error: " & Err.Number.ToString, _
                                            Windows.Forms.MessageBoxButtons.OK, _
                                            Windows.Forms.MessageBoxIcon.Error)

            Return False

        End Try


    End Function

    ''' <summary>
    ''' Writes a list of location objects into the Location table and replaces all its rows.
    ''' Elements are resolved at run time and must expose LocationName, AltNamesTotal, AltNames,
    ''' LocationEast, LocationNorth, LocationCoordinatesName and LocationDescription. The
    ''' destination is reset from the Location template first when asked, or when it does not exist.
    ''' </summary>
    Public Function SaveLocationGroupSingle(ByVal aGivenArrayListSavedLocationInfo As ArrayList, _
                                            ByVal blnUsingEmptyTemplate As Boolean, _
                                            ByVal strGivenDestinationPath As String) As Boolean

        If (blnUsingEmptyTemplate) Or Not IO.File.Exists(strGivenDestinationPath) Then
            If Not MakeCopyFromTemplate_LocationGroupSingle(strGivenDestinationPath) Then
                Return False
            End If

        End If

        ' As with parameters, an empty list is refused only after any template reset above has
        ' already overwritten the destination.
        If aGivenArrayListSavedLocationInfo.Count = 0 Then
            Windows.Forms.MessageBox.Show("Location Group is empty.", "ERROR", _
                                          Windows.Forms.MessageBoxButtons.OK, _
                                          Windows.Forms.MessageBoxIcon.Warning)
            Return False
        End If

        Dim thisXmlTextReader As New Xml.XmlTextReader(strGivenDestinationPath)
        thisXmlTextReader.XmlResolver = Nothing

        Dim thisDataSet As New DataSet()
        Dim thisDT As New DataTable()

        Dim thisDataRow As DataRow

        Dim intAddIndex As Integer

        Dim intSavedMultiplicity As Integer

        Dim intIndexSanSamplingLoc As Integer

        Dim strAltNames As String = ""


        Try

            thisDataSet.Clear()
            thisDataSet.ReadXml(thisXmlTextReader)

            thisDT = thisDataSet.Tables("Location")

            thisXmlTextReader.Close()

            If thisDT Is Nothing Then
                Windows.Forms.MessageBox.Show("Format error." & vbCrLf & strGivenDestinationPath, "ERROR", _
                                              Windows.Forms.MessageBoxButtons.OK, _
                                              Windows.Forms.MessageBoxIcon.Warning)
                Return False
            End If

            thisDT.Rows.Clear()


            For intIndexSanSamplingLoc = 0 To aGivenArrayListSavedLocationInfo.Count - 1

                thisDataRow = thisDT.NewRow()

                thisDataRow("LocationName") = aGivenArrayListSavedLocationInfo(intIndexSanSamplingLoc).LocationName.ToString

                strAltNames = ""
                intSavedMultiplicity = CInt(aGivenArrayListSavedLocationInfo(intIndexSanSamplingLoc).AltNamesTotal)

                ' Uses the same [-#i] packing as SaveParameterGroupSingle: three names P, Q, R
                ' become [-#0]P[-#1]Q[-#2]R[-#3].
                If intSavedMultiplicity > 0 Then
                    For intAddIndex = 0 To intSavedMultiplicity - 1
                        strAltNames = strAltNames & "[-#" & intAddIndex & "]" & aGivenArrayListSavedLocationInfo(intIndexSanSamplingLoc).AltNames(intAddIndex)
                    Next
                    strAltNames = strAltNames & "[-#" & intSavedMultiplicity & "]"
                End If

                thisDataRow("AltNames") = strAltNames
                thisDataRow("AltNamesTotal") = intSavedMultiplicity

                ' Coordinates are stored through ToString, so the file holds whatever text form
                ' those values produce.
                thisDataRow("LocationEast") = aGivenArrayListSavedLocationInfo(intIndexSanSamplingLoc).LocationEast.ToString
                thisDataRow("LocationNorth") = aGivenArrayListSavedLocationInfo(intIndexSanSamplingLoc).LocationNorth.ToString
                thisDataRow("LocationCoordinatesName") = aGivenArrayListSavedLocationInfo(intIndexSanSamplingLoc).LocationCoordinatesName.ToString
                thisDataRow("LocationDescription") = aGivenArrayListSavedLocationInfo(intIndexSanSamplingLoc).LocationDescription.ToString

                thisDT.Rows.Add(thisDataRow)

            Next

            ' The table is written only after the whole list has converted, so a failure midway
            ' does not produce a partial file.
            thisDataSet.WriteXml(strGivenDestinationPath)

            thisDT.AcceptChanges()
            thisDataSet.AcceptChanges()
            thisDataSet.Dispose()

            Return True

        Catch ex As Exception

            thisXmlTextReader.Close()

            Windows.Forms.MessageBox.Show("Error @ [SaveLocationGroupSingle]" & vbCrLf & Err.Description, _
                                          "System error", _
                                          Windows.Forms.MessageBoxButtons.OK, _
                                          Windows.Forms.MessageBoxIcon.Warning)


            Return False

        End Try

    End Function


    ''' <summary>
    ''' Writes clsValidValueList objects into the FieldsValidValueList table of an XML file and
    ''' replaces its rows. The destination is reset through MakeCopyFromLatestTemplate_ValiValueList
    ''' first when blnUsingEmptyTemplate is True or the file is absent.
    ''' </summary>
    Public Function SaveValidValueListCollection(ByVal aGivenVVLCollection As ArrayList, _
                                               ByVal blnUsingEmptyTemplate As Boolean, _
                                               ByVal strGivenDestinationPath As String) As Boolean

        If (blnUsingEmptyTemplate) Or Not IO.File.Exists(strGivenDestinationPath) Then
            If Not MakeCopyFromLatestTemplate_ValiValueList(strGivenDestinationPath) Then
                Return False
            End If

        End If

        ' An empty collection is not an error here. The result is the template copy's outcome, and
        ' the file holds only the template contents.
        If aGivenVVLCollection.Count = 0 Then
            Return MakeCopyFromLatestTemplate_ValiValueList(strGivenDestinationPath)
        End If


        Dim thisDataSet As New DataSet()
        Dim thisDataRow As DataRow

        Dim thisDT As New DataTable()

        Dim intIndexSanSamplingLoc As Integer

        Dim objVVL As clsValidValueList

        ' Declared without a value so that the Catch can test it for Nothing when the constructor
        ' itself fails.
        Dim thisXmlTextReader As Xml.XmlTextReader

        Try

            thisXmlTextReader = New Xml.XmlTextReader(strGivenDestinationPath)
            thisXmlTextReader.XmlResolver = Nothing

            thisDataSet.Clear()

            thisDataSet.ReadXml(thisXmlTextReader)

            thisDT = thisDataSet.Tables("FieldsValidValueList")

            thisXmlTextReader.Close()


            If thisDT Is Nothing Then
                Windows.Forms.MessageBox.Show("Format error." & vbCrLf & strGivenDestinationPath, _
                                               "ERROR", _
                                               Windows.Forms.MessageBoxButtons.OK, _
                                               Windows.Forms.MessageBoxIcon.Warning)

                Return False

            End If

            ' The destination must already hold at least one row in this table. A table that is
            ' present but empty counts as a format error, and nothing is written.
            If thisDT.Rows.Count = 0 Then
                Windows.Forms.MessageBox.Show("Format error." & vbCrLf & strGivenDestinationPath, _
                                               "ERROR", _
                                               Windows.Forms.MessageBoxButtons.OK, _
                                               Windows.Forms.MessageBoxIcon.Warning)

                Return False

            End If


            ' Once the table is known to be usable, all template rows are discarded. The file then
            ' holds exactly one row per collection item, in collection order.
            thisDT.Rows.Clear()

            For intIndexSanSamplingLoc = 0 To aGivenVVLCollection.Count - 1


                ' CType throws InvalidCastException for an item that is not a clsValidValueList.
                ' The Catch reports this as a failed write before WriteXml has run.
                objVVL = CType(aGivenVVLCollection.Item(intIndexSanSamplingLoc), clsValidValueList)

                thisDataRow = thisDT.NewRow()
                thisDataRow("FieldTableName") = objVVL.FieldTableName
                thisDataRow("FieldName") = objVVL.FieldName


                thisDataRow("FieldDataFormat") = objVVL.FieldDataFormat
                thisDataRow("FieldValidValue") = objVVL.FieldValidValue
                thisDataRow("FieldDescription") = objVVL.FieldDescription
                thisDataRow("FieldCategory") = objVVL.FieldCategory
                thisDataRow("FieldFlag") = objVVL.FieldFlag

                thisDT.Rows.Add(thisDataRow)

            Next

            thisDataSet.WriteXml(strGivenDestinationPath)

            ' Disposing only releases the in-memory tables; the file was already written above.
            thisDT.Dispose()
            thisDataSet.Dispose()

            Return True

        Catch ex As Exception

            If thisXmlTextReader IsNot Nothing Then thisXmlTextReader.Close()

            Windows.Forms.MessageBox.Show("Write XML file failed (Function_SaveValidValueListCollection)." & vbCrLf & Err.Description, _
                                            "Error: " & Err.Number.ToString, _
                                            Windows.Forms.MessageBoxButtons.OK, _
                                            Windows.Forms.MessageBoxIcon.Warning)

            Return False

        End Try


    End Function

    ''' <summary>
    ''' Loads the FieldsValidValueList rows of an XML file into aReturnList as clsValidValueList
    ''' objects. It returns False with a message when the table is missing or has no rows. It also
    ''' returns False when every row is skipped, unless blnAllowEmpty is True.
    ''' </summary>
    Public Function OpenValidValueListTemplate(ByVal strGivenPath As String, ByRef aReturnList As ArrayList, Optional ByVal blnAllowEmpty As Boolean = False) As Boolean

        Try

            Dim thisDataSet As New DataSet()
            Dim thisDataRow As DataRow

            Dim thisDT As New DataTable()

            Dim thisXmlTextReader As New Xml.XmlTextReader(strGivenPath)
            thisXmlTextReader.XmlResolver = Nothing

            Dim intIndexSanSamplingLoc As Integer

            Dim objVVL As clsValidValueList

            thisDataSet.Clear()
            thisDataSet.ReadXml(thisXmlTextReader)

            thisDT = thisDataSet.Tables("FieldsValidValueList")

            thisXmlTextReader.Close()

            If thisDT Is Nothing Then
                Windows.Forms.MessageBox.Show("The template file is invalid." & vbCrLf & strGivenPath, _
                                              "ERROR", _
                                              Windows.Forms.MessageBoxButtons.OK, _
                                              Windows.Forms.MessageBoxIcon.Information)

                Return False

            End If


            If thisDT.Rows.Count = 0 Then
                Windows.Forms.MessageBox.Show("The template file is empty." & vbCrLf & strGivenPath, _
                                               "ERROR", _
                                               Windows.Forms.MessageBoxButtons.OK, _
                                               Windows.Forms.MessageBoxIcon.Information)

                Return False

            End If

            ' The caller's list is cleared only after the file has passed the checks above, so an
            ' early failure leaves its previous contents in place.
            aReturnList.Clear()

            For intIndexSanSamplingLoc = 0 To thisDT.Rows.Count - 1

                thisDataRow = thisDT.Rows(intIndexSanSamplingLoc)

                ' Rows with a null FieldTableName or FieldName are skipped. Null values in the
                ' other columns are not checked; they make CStr throw, which fails the whole load.
                If thisDataRow.Item("FieldTableName") Is DBNull.Value Then Continue For
                If thisDataRow.Item("FieldName") Is DBNull.Value Then Continue For


                ' A row is skipped only when both names are empty strings; a row with just one
                ' empty name is still loaded.
                If Len(thisDataRow.Item("FieldTableName")) = 0 AndAlso Len(thisDataRow.Item("FieldName")) = 0 Then
                    Continue For
                End If

                objVVL = New clsValidValueList

                objVVL.FieldTableName = CStr(thisDataRow.Item("FieldTableName"))
                objVVL.FieldName = CStr(thisDataRow.Item("FieldName"))

                objVVL.FieldDataFormat = CStr(thisDataRow.Item("FieldDataFormat"))
                objVVL.FieldValidValue = CStr(thisDataRow.Item("FieldValidValue"))
                objVVL.FieldDescription = CStr(thisDataRow.Item("FieldDescription"))
                objVVL.FieldCategory = CStr(thisDataRow.Item("FieldCategory"))
                ' CBool converts the stored text. Text it cannot convert throws, and the whole
                ' load ends in the Catch with False.
                objVVL.FieldFlag = CBool(thisDataRow.Item("FieldFlag"))

                aReturnList.Add(objVVL)

            Next

            ' Every row may have been skipped, and blnAllowEmpty decides whether that empty result
            ' is acceptable. The list is already cleared either way.
            If aReturnList.Count = 0 Then
                If blnAllowEmpty Then
                    Return True
                Else
                    Windows.Forms.MessageBox.Show("The template file does not have valid entries." & vbCrLf & strGivenPath, _
                                              "ERROR", _
                                              Windows.Forms.MessageBoxButtons.OK, _
                                              Windows.Forms.MessageBoxIcon.Information)

                    Return False
                End If
            End If

            Return True

        Catch ex As Exception

            System.Windows.Forms.MessageBox.Show(Err.Description, _
                                                  "Error: " & Err.Number.ToString, _
                                                  Windows.Forms.MessageBoxButtons.OK, _
                                                   Windows.Forms.MessageBoxIcon.Exclamation)

            Return False

        End Try


    End Function


    ''' <summary>
    ''' Decides whether a template is a meta template or a plain valid-value list, and fills
    ''' ctrlGivenCombox with one clsTableField per usable row. A file with a
    ''' FieldsDefinationAndSelection table is treated as meta even if it also has
    ''' FieldsValidValueList; the list table is used only when the meta table is absent.
    ''' blnMetaTemplate is set only on the two success paths, so every False return leaves the
    ''' caller's value unchanged.
    ''' </summary>
    Public Function PreScanTemplateFileAsVVLOrTFD(ByVal strGivenTemplatePath As String, _
                                                  ByRef blnMetaTemplate As Boolean, _
                                                  ByRef aReturnArrayList As ArrayList, _
                                                  ByRef ctrlGivenCombox As Windows.Forms.ComboBox) As Boolean

        Dim thisXmlTextReader As New Xml.XmlTextReader(strGivenTemplatePath)
        thisXmlTextReader.XmlResolver = Nothing

        Dim thisDataSet As New DataSet()

        Dim thisDT As New DataTable

        Dim objFilteredReadDT As New DataTable

        Dim thisDataRow As DataRow

        Dim intIndexSanSamplingLoc As Integer

        Dim objNewTableField As clsTableField

        Dim blnDuplicateEon As Boolean

        Dim intLoopIndex As Integer

        Dim objTempFromXMLTableField As clsTableField

        Dim strTempString As String

        Dim strTableName As String
        Dim strFieldName As String
        Dim strFieldVal As String


        Try

            aReturnArrayList.Clear()
            thisDataSet.Clear()

            thisDataSet.ReadXml(thisXmlTextReader)

            ' Both tables come from one read, and which of them is Nothing decides the branch
            ' below.
            thisDT = thisDataSet.Tables("FieldsDefinationAndSelection")

            objFilteredReadDT = thisDataSet.Tables("FieldsValidValueList")

            thisXmlTextReader.Close()


            If thisDT Is Nothing Then 'Is probably normal validvaluelist file

                ' The GoTo skips the meta branch. Every path through that branch ends in a Return,
                ' so PossibleVVL is reached only from here.
                GoTo PossibleVVL

            Else ' Meta template

                If thisDT.Rows.Count = 0 Then
                    Windows.Forms.MessageBox.Show("Empty template: " & strGivenTemplatePath, "ERROR", _
                                                   Windows.Forms.MessageBoxButtons.OK, _
                                                   Windows.Forms.MessageBoxIcon.Error)
                    Return False
                End If


                blnMetaTemplate = True

                ' The combo box is cleared only once the file is known to be a non-empty meta
                ' template, so an empty or invalid file keeps the old items.
                ctrlGivenCombox.Items.Clear()

                For intIndexSanSamplingLoc = 0 To thisDT.Rows.Count - 1

                    thisDataRow = thisDT.Rows(intIndexSanSamplingLoc)

                    ' Rows with a null TableName, FieldName or FieldValue, or an empty table or
                    ' field name, are left out. An empty FieldValue is still accepted.
                    If thisDataRow.Item("TableName") Is DBNull.Value Then Continue For
                    If thisDataRow.Item("FieldName") Is DBNull.Value Then Continue For

                    strTableName = thisDataRow.Item("TableName").ToString
                    strFieldName = thisDataRow.Item("FieldName").ToString

                    If Len(strTableName) = 0 OrElse Len(strFieldName) = 0 Then
                        Continue For
                    End If

                    If thisDataRow.Item("FieldValue") Is DBNull.Value Then Continue For

                    strFieldVal = thisDataRow.Item("FieldValue").ToString

                    ' Each item carries the row's table name, field name and stored value. The
                    ' ComboBox shows each item through its ToString.
                    objNewTableField = New clsTableField(strTableName, strFieldName, strFieldVal)

                    ctrlGivenCombox.Items.Add(objNewTableField)

                Next

                ' SelectedIndex -1 leaves nothing selected after the refill.
                ctrlGivenCombox.SelectedIndex = -1

                thisDT.Dispose()
                thisDataSet.Dispose()

                Return True

            End If


PossibleVVL:


            ' A file with neither table is rejected without a message, unlike the empty-table
            ' cases.
            If objFilteredReadDT Is Nothing Then
                'Invalid template
                Return False

            Else ' normal validvaluelist file

                If objFilteredReadDT.Rows.Count = 0 Then
                    Windows.Forms.MessageBox.Show("Empty template: " & strGivenTemplatePath, "ERROR", _
                                                   Windows.Forms.MessageBoxButtons.OK, _
                                                   Windows.Forms.MessageBoxIcon.Error)
                    Return False
                End If


                blnMetaTemplate = False

                ctrlGivenCombox.Items.Clear()

                For intIndexSanSamplingLoc = 0 To objFilteredReadDT.Rows.Count - 1

                    thisDataRow = objFilteredReadDT.Rows(intIndexSanSamplingLoc)
                    blnDuplicateEon = False

                    ' Only null names are skipped here; unlike the meta branch, empty strings are
                    ' accepted.
                    If thisDataRow.Item("FieldTableName") Is DBNull.Value Then Continue For
                    If thisDataRow.Item("FieldName") Is DBNull.Value Then Continue For

                    strTableName = thisDataRow.Item("FieldTableName").ToString
                    strFieldName = thisDataRow.Item("FieldName").ToString

                    ' Every item from a plain list gets the template path as its FieldValue.
                    strFieldVal = strGivenTemplatePath

                    objTempFromXMLTableField = New clsTableField(strTableName, strFieldName, strFieldVal)

                    ' The duplicate test compares ToString plus FieldValue, upper-cased, against
                    ' each item already in the combo box. All items here share the same path as
                    ' FieldValue, so two rows collide when their ToString texts match ignoring
                    ' case.
                    If ctrlGivenCombox.Items.Count = 0 Then
                        blnDuplicateEon = False
                    Else

                        For intLoopIndex = 0 To ctrlGivenCombox.Items.Count - 1

                            ' strFieldVal is reused as scratch space for the existing item's key.
                            ' The new item was already built with the path, so overwriting the
                            ' variable does not change that item.
                            strTempString = objTempFromXMLTableField.ToString & objTempFromXMLTableField.FieldValue

                            ' Items are Objects, so FieldValue is read from the stored
                            ' clsTableField at run time.
                            strFieldVal = ctrlGivenCombox.Items.Item(intLoopIndex).ToString & ctrlGivenCombox.Items.Item(intLoopIndex).FieldValue

                            If strTempString.ToUpper = strFieldVal.ToUpper Then
                                blnDuplicateEon = True
                                Exit For
                            End If


                        Next

                    End If

                    ' Only the first row with a given key is added, so the combo box keeps file
                    ' order without repeats.
                    If blnDuplicateEon = False Then
                        ctrlGivenCombox.Items.Add(objTempFromXMLTableField)
                    End If


                Next


                ctrlGivenCombox.SelectedIndex = -1
                objFilteredReadDT.Dispose()
                thisDataSet.Dispose()

                Return True

            End If

        Catch ex As Exception

            Windows.Forms.MessageBox.Show(Err.Description, _
                                              "Error: " & Err.Number.ToString, _
                                              Windows.Forms.MessageBoxButtons.OK, _
                                               Windows.Forms.MessageBoxIcon.Error)

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Fills aReturnArrayList with one clsValidValueList per distinct value of a database column,
    ''' sorted, through an OLE DB query. Each entry gets FieldName set to the requested field and
    ''' FieldValidValue set to the value's text. The list is replaced only when the query returns at
    ''' least one row.
    ''' </summary>
    Public Function PopulateVVLArrayListFromDB(ByVal strGivenConnectionString As String, _
                                   ByVal intGivenConnectionTypeIndex As Integer, _
                                   ByVal strGivenTableName As String, _
                                   ByVal strGivenFieldName As String, _
                                   ByRef aReturnArrayList As ArrayList) As Boolean

        If strGivenFieldName Is Nothing OrElse Len(strGivenFieldName) = 0 Then
            Windows.Forms.MessageBox.Show("Field name can't be empty", _
                                          "ERROR", _
                                          Windows.Forms.MessageBoxButtons.OK, _
                                          Windows.Forms.MessageBoxIcon.Error)
            Return False
        End If

        Dim objConn As New OleDb.OleDbConnection(strGivenConnectionString)
        Dim obyDBAdapter As New OleDb.OleDbDataAdapter()

        Dim thisDS As New DataSet
        Dim thisDR As DataRow
        Dim objVVL As clsValidValueList

        Dim strQuery As String
        Dim intIndex, intTotalRec As Integer

        ' Doubling ] escapes it inside a bracketed identifier, so a name such as a]b is sent as
        ' [a]]b] and does not close the bracket early.
        Dim strSafeFieldName As String = Replace(strGivenFieldName, "]", "]]")
        Dim strSafeTableName As String = Replace(strGivenTableName, "]", "]]")

        ' GROUP BY on the single selected column returns each distinct value once, and ORDER BY
        ' sorts the result. For stored values x, y, x the result is x, y.
        strQuery = "SELECT [" & strSafeFieldName & _
                   "] " & " FROM [" & _
                   strSafeTableName & "] " & _
                   " GROUP BY [" & strSafeFieldName & "] " & _
                   " ORDER BY [" & strSafeFieldName & "]"

        ' The finished query and the connection type index go to
        ' g_objDbConnString.TableAndFieldNameHandler before the command is built from strQuery.
        g_objDbConnString.TableAndFieldNameHandler(intGivenConnectionTypeIndex, strQuery)

        Try


            obyDBAdapter.SelectCommand = New OleDb.OleDbCommand(strQuery, objConn)

            thisDS.Clear()
            ' Fill opens the closed connection itself and closes it again afterwards, so no
            ' explicit Open is needed.
            obyDBAdapter.Fill(thisDS, "DistinctSampleValue") 'This is trick, just for this function, Datatable name is meaningless

            If thisDS.Tables("DistinctSampleValue") Is Nothing Then Return False

            intTotalRec = thisDS.Tables("DistinctSampleValue").Rows.Count

            ' A missing table or an empty result returns False silently and leaves
            ' aReturnArrayList as it was.
            If intTotalRec < 1 Then Return False

            'Actually after grouping the total number of result records is the total number of distinct sample location

            aReturnArrayList.Clear()

            For intIndex = 0 To intTotalRec - 1

                thisDR = CType(thisDS.Tables("DistinctSampleValue").Rows(intIndex), DataRow)

                objVVL = New clsValidValueList

                objVVL.FieldName = strGivenFieldName

                ' The result column is looked up by the unescaped field name. A null value leaves
                ' FieldValidValue at whatever a new clsValidValueList holds.
                If thisDR.Item(strGivenFieldName) Is DBNull.Value Then
                    'don't do anything
                Else
                    objVVL.FieldValidValue = thisDR.Item(strGivenFieldName).ToString
                End If

                aReturnArrayList.Add(objVVL)

            Next

            objConn.Close()

            Return True

        Catch ex As Exception
            ' Any provider or query error lands here. If Fill fails, the list has not been cleared
            ' yet.
            System.Windows.Forms.MessageBox.Show("Unable to read Value information from the database file." & vbCrLf _
                                                    & Err.Description, _
                                                    "Warning", _
                                                    Windows.Forms.MessageBoxButtons.OK, _
                                                    Windows.Forms.MessageBoxIcon.Warning)

            Return False
        End Try


    End Function

    ''' <summary>
    ''' Adds one action to a simple-actions XML file, and refuses it if an entry with the same text
    ''' already exists. ProofReadingValidValueListAsSimpleActionFile supplies the existing entries.
    ''' The new action is appended, and the full list is written back through
    ''' SaveValidValueListCollection.
    ''' </summary>
    Public Function AppendToSimpleActionsFile(ByVal strGivenTemplateFile As String, _
                                             ByVal objGivenOperation As clsValidValueList) As Boolean


        Try

            ' OrElse stops at an empty path, so File.Exists is only asked about a non-empty one.
            If Len(strGivenTemplateFile) = 0 OrElse Not IO.File.Exists(strGivenTemplateFile) Then
                System.Windows.Forms.MessageBox.Show("The file path is invalid: " & vbCrLf & _
                                                      strGivenTemplateFile, _
                                                      "User input Error", _
                                                      Windows.Forms.MessageBoxButtons.OK, _
                                                      Windows.Forms.MessageBoxIcon.Error)
                Return False

            End If


            Dim strErrorMessage As String = ""
            Dim blnSuccessful As Boolean = False

            ' Filled by the proofreading call with the entries the file already holds.
            Dim aReturnArrayList As New ArrayList
            Dim intTempIndex As Integer

            ' Under Option Compare Text this extension test ignores case, so .XML also passes. Any
            ' other extension goes to the Else branch, which shows a message and falls out of the
            ' function with the Boolean default False.
            If IO.Path.GetExtension(strGivenTemplateFile) = ".xml" Then

                ' These are two separate failures. A False return means the proofreading call
                ' itself failed, while blnSuccessful False means the file was read but judged
                ' invalid, with the reason in strErrorMessage.
                If Not (ProofReadingValidValueListAsSimpleActionFile(strGivenTemplateFile, blnSuccessful, _
                                                                 aReturnArrayList, strErrorMessage)) Then Return False

                If Not blnSuccessful Then
                    System.Windows.Forms.MessageBox.Show("The given file is invalid: " & vbCrLf & _
                                                         strGivenTemplateFile & vbCrLf & _
                                                          strErrorMessage, _
                                                          "User input Error", _
                                                          Windows.Forms.MessageBoxButtons.OK, _
                                                          Windows.Forms.MessageBoxIcon.Error)
                    Return False

                Else

                    For intTempIndex = 0 To aReturnArrayList.Count - 1

                        ' Uniqueness is by text, ignoring case: the new action's FieldValidValue
                        ' is compared with each existing entry's ToString. If an entry Wash
                        ' exists, a new action wash is refused.
                        If objGivenOperation.FieldValidValue.ToLower = aReturnArrayList(intTempIndex).ToString.ToLower Then
                            System.Windows.Forms.MessageBox.Show("The given action can not be saved to: " & vbCrLf & _
                                                                  strGivenTemplateFile & vbCrLf & _
                                                                  "The action is not unique.", _
                                                                  "User input Error", _
                                                                  Windows.Forms.MessageBoxButtons.OK, _
                                                                  Windows.Forms.MessageBoxIcon.Error)
                            Return False
                        End If

                    Next

                    aReturnArrayList.Add(objGivenOperation)

                    ' The existing entries are already held in memory, so passing True to reset
                    ' the file from the template first loses nothing. The file is rewritten from
                    ' the full list: old entries first, then the new one.
                    Return SaveValidValueListCollection(aReturnArrayList, True, strGivenTemplateFile)


                End If


            Else
                System.Windows.Forms.MessageBox.Show("The file format is invalid: " & vbCrLf & _
                                                      strGivenTemplateFile, _
                                                      "User input Error", _
                                                      Windows.Forms.MessageBoxButtons.OK, _
                                                      Windows.Forms.MessageBoxIcon.Error)


            End If


        Catch ex As Exception

            System.Windows.Forms.MessageBox.Show(Err.Description, _
                                                  "Error: " & Err.Number.ToString, _
                                                  Windows.Forms.MessageBoxButtons.OK, _
                                                   Windows.Forms.MessageBoxIcon.Error)

            Return False
        End Try


    End Function

    ''' <summary>
    ''' Adds one action to a .act saved-actions group file, after checking both the action object
    ''' and the file, then rewrites the file from the full list. The pair FieldTableName and
    ''' FieldName must be new to the file, compared without regard to case.
    ''' </summary>
    Public Function AppendToSavedActionsGroupFile(ByVal strGivenTemplateFile As String, _
                                            ByVal objGivenOperation As clsValidValueList) As Boolean

        ' For the action to be accepted, FieldDataFormat must equal this marker, ignoring case.
        Dim strFileId As String = "SavedAction"

        Try

            If Len(strGivenTemplateFile) = 0 OrElse Not IO.File.Exists(strGivenTemplateFile) Then
                System.Windows.Forms.MessageBox.Show("The file path is invalid: " & vbCrLf & _
                                                      strGivenTemplateFile, _
                                                      "User input Error", _
                                                      Windows.Forms.MessageBoxButtons.OK, _
                                                      Windows.Forms.MessageBoxIcon.Error)
                Return False

            End If

            ' Each listed field must be non-empty, FieldCategory must name an existing file, and
            ' FieldDataFormat must be SavedAction. A Nothing property throws on ToString and is
            ' reported by the Catch rather than by this message.
            If Len(objGivenOperation.FieldTableName.ToString) = 0 OrElse _
                Len(objGivenOperation.FieldName.ToString) = 0 OrElse _
                Len(objGivenOperation.FieldValidValue.ToString) = 0 OrElse _
                Len(objGivenOperation.FieldCategory.ToString) = 0 OrElse _
                Not IO.File.Exists(objGivenOperation.FieldCategory.ToString) OrElse _
                objGivenOperation.FieldDataFormat.ToString.ToLower <> strFileId.ToLower Then

                System.Windows.Forms.MessageBox.Show("The action object is invalid: " & vbCrLf & _
                                                      objGivenOperation.ToString, _
                                                      "User input Error", _
                                                      Windows.Forms.MessageBoxButtons.OK, _
                                                      Windows.Forms.MessageBoxIcon.Error)
                Return False

            End If

            Dim strErrorMessage As String = ""
            Dim blnSuccessful As Boolean = False

            ' Filled by the proofreading call with the actions the file already holds.
            Dim aReturnArrayList As New ArrayList
            Dim intTempIndex As Integer

            ' The extension test ignores case under Option Compare Text. Other extensions show a
            ' message and return the default False.
            If IO.Path.GetExtension(strGivenTemplateFile) = ".act" Then

                ' As with the simple-actions file, a False return and blnSuccessful False are two
                ' separate failures, and only the second comes with strErrorMessage.
                If Not (ProofReadingValidValueListAsActFileFormat(strGivenTemplateFile, blnSuccessful, _
                                                                 aReturnArrayList, strErrorMessage, "")) Then Return False

                If Not blnSuccessful Then
                    System.Windows.Forms.MessageBox.Show("The given file is invalid: " & vbCrLf & _
                                                         strGivenTemplateFile & vbCrLf & _
                                                          strErrorMessage, _
                                                          "User input Error", _
                                                          Windows.Forms.MessageBoxButtons.OK, _
                                                          Windows.Forms.MessageBoxIcon.Error)
                    Return False

                Else

                    For intTempIndex = 0 To aReturnArrayList.Count - 1

                        ' Two actions clash only when both FieldTableName and FieldName match,
                        ' ignoring case. The same FieldName under a different FieldTableName is
                        ' allowed.
                        If objGivenOperation.FieldTableName.ToLower = aReturnArrayList(intTempIndex).FieldTableName.ToString.ToLower _
                           AndAlso objGivenOperation.FieldName.ToLower = aReturnArrayList(intTempIndex).FieldName.ToString.ToLower Then
                            System.Windows.Forms.MessageBox.Show("The given action can not be saved to: " & vbCrLf & _
                                                                  strGivenTemplateFile & vbCrLf & _
                                                                  "The Group/Action name pair is not unique.", _
                                                                  "User input Error", _
                                                                  Windows.Forms.MessageBoxButtons.OK, _
                                                                  Windows.Forms.MessageBoxIcon.Error)
                            Return False
                        End If

                    Next

                    aReturnArrayList.Add(objGivenOperation)

                    ' As in AppendToSimpleActionsFile, the file is reset from the valid-value
                    ' template and rewritten from the in-memory list. Existing actions are kept,
                    ' and the new one comes last.
                    Return SaveValidValueListCollection(aReturnArrayList, True, strGivenTemplateFile)


                End If


            Else
                System.Windows.Forms.MessageBox.Show("The file format is invalid: " & vbCrLf & _
                                                      strGivenTemplateFile, _
                                                      "User input Error", _
                                                      Windows.Forms.MessageBoxButtons.OK, _
                                                      Windows.Forms.MessageBoxIcon.Error)


            End If

        Catch ex As Exception

            System.Windows.Forms.MessageBox.Show(Err.Description, _
                                                  "Error: " & Err.Number.ToString, _
                                                   Windows.Forms.MessageBoxButtons.OK, _
                                                   Windows.Forms.MessageBoxIcon.Error)

            Return False


        End Try


    End Function


    ''' <summary>
    ''' Finds the first item whose FieldTableName equals the group name and whose FieldName equals
    ''' the action name, both ignoring case, and copies it into objReturnActionItem. The caller must
    ''' pass an existing object, because it is reset and filled in place. When nothing matches, the
    ''' object is left untouched and False is returned.
    ''' </summary>
    Public Function SearchActionByGroupAndActionName(ByVal strGivenGroupName As String, _
                                                     ByVal strGivenActionItemName As String, _
                                                     ByVal aGivenArrayList As ArrayList, _
                                                     ByRef objReturnActionItem As clsValidValueList) As Boolean
        Try

            If aGivenArrayList Is Nothing OrElse aGivenArrayList.Count = 0 Then
                System.Windows.Forms.MessageBox.Show("Given condition is invalid: group is empty.", "User Input Error", _
                                                         Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                Return False

            End If

            If Len(strGivenGroupName) = 0 OrElse Len(strGivenActionItemName) = 0 Then
                System.Windows.Forms.MessageBox.Show("Given condition is invalid: item name is empty.", "User Input Error", _
                                                         Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                Return False
            Else
                ' The inputs are lower-cased once, so each comparison below only lower-cases the
                ' list side. Option Compare Text already makes = ignore case.
                strGivenGroupName = strGivenGroupName.ToLower
                strGivenActionItemName = strGivenActionItemName.ToLower

            End If

            Dim intTempIndex As Integer
            Dim blnfound As Boolean = False

            For intTempIndex = 0 To aGivenArrayList.Count - 1

                If strGivenGroupName = aGivenArrayList(intTempIndex).FieldTableName.ToString.ToLower AndAlso strGivenActionItemName = aGivenArrayList(intTempIndex).FieldName.ToString.ToLower Then
                    blnfound = True
                    ' InitializeAll runs on the caller's object before CopyFrom, and Exit For
                    ' ensures that only the first match is copied.
                    objReturnActionItem.InitializeAll()
                    objReturnActionItem.CopyFrom(CType(aGivenArrayList(intTempIndex), clsValidValueList))
                    Exit For
                End If
            Next

            Return blnfound

        Catch ex As Exception

            System.Windows.Forms.MessageBox.Show(Err.Description, _
                              "Error: " & Err.Number.ToString, _
                               Windows.Forms.MessageBoxButtons.OK, _
                                Windows.Forms.MessageBoxIcon.Error)
            Return False
        End Try


    End Function




    ''' <summary>
    ''' Writes clsTableField objects into the FieldsDefinationAndSelection table and replaces its
    ''' rows. It follows the same reset and empty-collection rules as SaveValidValueListCollection,
    ''' but uses MakeCopyFromLatestTemplate_TableField.
    ''' </summary>
    Public Function SaveTableFieldCollection(ByVal aGivenTableFieldCollection As ArrayList, _
                                            ByVal blnUsingEmptyTemplate As Boolean, _
                                            ByVal strGivenDestinationPath As String) As Boolean

        If (blnUsingEmptyTemplate) Or Not IO.File.Exists(strGivenDestinationPath) Then
            If Not MakeCopyFromLatestTemplate_TableField(strGivenDestinationPath) Then
                Return False
            End If

        End If

        ' An empty collection resets the file to the table-field template and returns that copy's
        ' result, so the destination ends with only the template rows.
        If aGivenTableFieldCollection.Count = 0 Then
            Return MakeCopyFromLatestTemplate_TableField(strGivenDestinationPath)
        End If


        Dim thisDataSet As New DataSet()
        Dim thisDataRow As DataRow

        Dim thisDT As New DataTable()

        Dim intIndexSanSamplingLoc As Integer

        Dim objTableField As clsTableField

        Dim thisXmlTextReader As Xml.XmlTextReader

        Try

            thisXmlTextReader = New Xml.XmlTextReader(strGivenDestinationPath)
            thisXmlTextReader.XmlResolver = Nothing

            thisDataSet.Clear()

            thisDataSet.ReadXml(thisXmlTextReader)

            thisDT = thisDataSet.Tables("FieldsDefinationAndSelection")

            thisXmlTextReader.Close()


            If thisDT Is Nothing Then
                Windows.Forms.MessageBox.Show("Format error." & vbCrLf & strGivenDestinationPath, _
                                               "ERROR", _
                                               Windows.Forms.MessageBoxButtons.OK, _
                                               Windows.Forms.MessageBoxIcon.Warning)

                Return False

            End If

            ' As with the valid-value file, the destination must hold at least one row in this
            ' table before it is overwritten.
            If thisDT.Rows.Count = 0 Then
                Windows.Forms.MessageBox.Show("Format error." & vbCrLf & strGivenDestinationPath, _
                                               "ERROR", _
                                               Windows.Forms.MessageBoxButtons.OK, _
                                               Windows.Forms.MessageBoxIcon.Warning)

                Return False

            End If


            ' The template rows have shown that the table exists; they are now all replaced by one
            ' row per clsTableField, in collection order.
            thisDT.Rows.Clear()

            For intIndexSanSamplingLoc = 0 To aGivenTableFieldCollection.Count - 1


                ' An item that is not a clsTableField makes CType throw, and the Catch reports a
                ' failed write. The file is left as it was, because WriteXml has not run yet.
                objTableField = CType(aGivenTableFieldCollection.Item(intIndexSanSamplingLoc), clsTableField)

                thisDataRow = thisDT.NewRow()

                ' Every column assigned here must exist in the destination. A missing column
                ' throws on assignment, and the write is abandoned before WriteXml.
                thisDataRow("TableName") = objTableField.TableName
                thisDataRow("FieldName") = objTableField.FieldName
                thisDataRow("DisplayName") = objTableField.DisplayName

                thisDataRow("FieldValue") = objTableField.FieldValue

                thisDataRow("FieldPosition") = objTableField.FieldPosition
                thisDataRow("DisplayPosition") = objTableField.DisplayPosition

                thisDataRow("FieldSelected") = objTableField.FieldSelected
                thisDataRow("DisplaySelected") = objTableField.DisplaySelected

                thisDataRow("FieldDataType") = objTableField.FieldDataType
                thisDataRow("FieldDataFormat") = objTableField.FieldDataFormat

                thisDataRow("TableDescription") = objTableField.TableDescription
                thisDataRow("FieldDescription") = objTableField.FieldDescription
                thisDataRow("FieldCategory") = objTableField.FieldCategory
                thisDataRow("FieldFlag") = objTableField.FieldFlag

                thisDT.Rows.Add(thisDataRow)


            Next

            thisDataSet.WriteXml(strGivenDestinationPath)

            thisDT.Dispose()
            thisDataSet.Dispose()

            Return True

        Catch ex As Exception

            If thisXmlTextReader IsNot Nothing Then thisXmlTextReader.Close()

            Windows.Forms.MessageBox.Show("Write XML file failed (Function_SaveTableFieldCollection)." & vbCrLf & Err.Description, _
                                            "Error: " & Err.Number.ToString, _
                                            Windows.Forms.MessageBoxButtons.OK, _
                                            Windows.Forms.MessageBoxIcon.Warning)

            Return False

        End Try


    End Function


    ''' <summary>
    ''' Loads FieldsDefinationAndSelection rows into aReturnList as clsTableField objects and
    ''' tolerates missing optional columns. FieldName is the only required value. Rows without it,
    ''' and the systemFlag and QAFlag fields, are dropped; the remaining rows are numbered through
    ''' FieldPosition in file order.
    ''' </summary>
    Public Function OpenTableFieldCollection(ByVal strGivenPath As String, ByRef aReturnList As ArrayList) As Boolean

        ' A missing or empty path returns False without any message, unlike the format failures
        ' below.
        If Len(strGivenPath) = 0 Or Not IO.File.Exists(strGivenPath) Then Return False

        Try

            Dim thisDataSet As New DataSet()
            Dim thisDataRow As DataRow

            Dim thisDT As New DataTable()

            Dim intIndexSanSamplingLoc As Integer

            Dim objTableField As clsTableField

            Dim thisXmlTextReader As New Xml.XmlTextReader(strGivenPath)
            thisXmlTextReader.XmlResolver = Nothing

            Dim intCurrentPosition As Integer

            Dim strTempFieldName As String = ""

            thisDataSet.Clear()
            thisDataSet.ReadXml(thisXmlTextReader)

            thisDT = thisDataSet.Tables("FieldsDefinationAndSelection")

            thisXmlTextReader.Close()

            If thisDT Is Nothing Then
                Windows.Forms.MessageBox.Show("Invalid template format: " & vbCrLf & strGivenPath, "ERROR", _
                                              Windows.Forms.MessageBoxButtons.OK, _
                                              Windows.Forms.MessageBoxIcon.Error)
                Return False

            End If


            If thisDT.Rows.Count = 0 Then
                Windows.Forms.MessageBox.Show("Your template is empty", "ERROR", _
                                              Windows.Forms.MessageBoxButtons.OK, _
                                              Windows.Forms.MessageBoxIcon.Information)
                Return False
            End If

            ' The position counter advances only when a row is actually added.
            intCurrentPosition = 0

            aReturnList.Clear()

            For intIndexSanSamplingLoc = 0 To thisDT.Rows.Count - 1

                thisDataRow = thisDT.Rows(intIndexSanSamplingLoc)

                ' A new object is created for every row, including rows that are skipped just
                ' below.
                objTableField = New clsTableField(False)

                ' Checking Columns.Contains first, with OrElse, avoids indexing an absent column.
                ' Without a FieldName column, every row is skipped and the method returns True
                ' with an empty list.
                If Not thisDT.Columns.Contains("FieldName") OrElse thisDataRow.Item("FieldName") Is DBNull.Value Then Continue For

                strTempFieldName = thisDataRow.Item("FieldName").ToString

                'exclude "system internal" fields
                If strTempFieldName.ToUpper = "systemFlag".ToUpper Then
                    ' exclude the legacy system field
                    Continue For
                End If

                'exclude "user set" fields
                If strTempFieldName.ToUpper = "QAFlag".ToUpper Then
                    Continue For
                End If

                objTableField.FieldName = strTempFieldName


                If thisDT.Columns.Contains("TableName") AndAlso Not thisDataRow.Item("TableName") Is DBNull.Value Then
                    objTableField.TableName = thisDataRow.Item("TableName").ToString
                End If


                If thisDT.Columns.Contains("DisplayName") AndAlso Not thisDataRow.Item("DisplayName") Is DBNull.Value Then
                    objTableField.DisplayName = thisDataRow.Item("DisplayName").ToString
                End If


                If thisDT.Columns.Contains("TableDescription") AndAlso Not thisDataRow.Item("TableDescription") Is DBNull.Value Then
                    objTableField.TableDescription = thisDataRow.Item("TableDescription").ToString
                End If


                If thisDT.Columns.Contains("FieldDescription") AndAlso Not thisDataRow.Item("FieldDescription") Is DBNull.Value Then
                    objTableField.FieldDescription = thisDataRow.Item("FieldDescription").ToString
                End If


                If thisDT.Columns.Contains("FieldValue") AndAlso Not thisDataRow.Item("FieldValue") Is DBNull.Value Then
                    objTableField.FieldValue = thisDataRow.Item("FieldValue").ToString
                End If


                ' The text is converted to Boolean with CType. Text that cannot convert throws,
                ' and the whole load fails in the Catch.
                If thisDT.Columns.Contains("FieldSelected") AndAlso Not thisDataRow.Item("FieldSelected") Is DBNull.Value Then
                    objTableField.FieldSelected = CType(thisDataRow.Item("FieldSelected").ToString, Boolean)
                End If


                If thisDT.Columns.Contains("FieldDataFormat") AndAlso Not thisDataRow.Item("FieldDataFormat") Is DBNull.Value Then
                    objTableField.FieldDataFormat = thisDataRow.Item("FieldDataFormat").ToString
                End If


                If thisDT.Columns.Contains("FieldCategory") AndAlso Not thisDataRow.Item("FieldCategory") Is DBNull.Value Then
                    objTableField.FieldCategory = thisDataRow.Item("FieldCategory").ToString
                End If


                ' A row without FieldDataType gets TEXT with format 255, and this overwrites any
                ' FieldDataFormat read above for that row.
                If thisDT.Columns.Contains("FieldDataType") AndAlso Not thisDataRow.Item("FieldDataType") Is DBNull.Value Then
                    objTableField.FieldDataType = thisDataRow.Item("FieldDataType").ToString
                Else
                    objTableField.FieldDataType = "TEXT"
                    objTableField.FieldDataFormat = "255"
                End If


                ' Positions count only the rows that are kept: for rows A, systemFlag, B the
                ' positions are 0 for A and 1 for B.
                objTableField.FieldPosition = intCurrentPosition

                ' DisplayPosition, DisplaySelected and FieldFlag, which SaveTableFieldCollection
                ' writes, are not read here.
                aReturnList.Add(objTableField)
                intCurrentPosition = intCurrentPosition + 1

            Next

            Return True

        Catch ex As Exception

            Windows.Forms.MessageBox.Show("Open file failed." & vbCrLf & vbCrLf & strGivenPath & _
                                           vbCrLf & vbCrLf & Err.Description, _
                                            "Error: " & Err.Number.ToString, _
                                            Windows.Forms.MessageBoxButtons.OK, _
                                            Windows.Forms.MessageBoxIcon.Warning)

            Return False
        End Try

    End Function


    ''' <summary>
    ''' Builds one clsValidValueList per row of a FieldsDefinationAndSelection template.
    ''' FieldTableName comes from TableName, and both FieldName and FieldValidValue come from
    ''' FieldName. strReturnTableName is overwritten for each accepted row, so it ends as the
    ''' TableName of the last row that had both names.
    ''' </summary>
    Public Function InitializeFixedFieldsCollection(ByRef aobjReturnFieldsCollection As ArrayList, _
                                                    ByVal strGivenTemplatePath As String, _
                                                    ByRef strReturnTableName As String) As Boolean

        Try

            Dim thisXmlTextReader As New Xml.XmlTextReader(strGivenTemplatePath)
            thisXmlTextReader.XmlResolver = Nothing

            Dim thisDataSet As New DataSet()
            Dim thisDT As New DataTable

            Dim thisDataRow As DataRow
            Dim objVVL As clsValidValueList

            Dim intTempIndex As Integer

            thisDataSet.Clear()
            thisDataSet.ReadXml(thisXmlTextReader)

            thisDT = thisDataSet.Tables("FieldsDefinationAndSelection")

            thisXmlTextReader.Close()


            If thisDT Is Nothing Then
                Windows.Forms.MessageBox.Show("Wrong template format" & vbCrLf & _
                                              strGivenTemplatePath, _
                                              "ERROR", _
                                              Windows.Forms.MessageBoxButtons.OK, _
                                              Windows.Forms.MessageBoxIcon.Error)
                Return False
            End If


            ' At least two rows are required; a template with zero or one row is rejected as a
            ' format error.
            If thisDT.Rows.Count <= 1 Then
                Windows.Forms.MessageBox.Show("Wrong template format" & vbCrLf & strGivenTemplatePath, _
                                              "ERROR", _
                                              Windows.Forms.MessageBoxButtons.OK, _
                                              Windows.Forms.MessageBoxIcon.Error)
                Return False
            End If


            ' The caller's list is cleared only after both format checks pass.
            aobjReturnFieldsCollection.Clear()

            For intTempIndex = 0 To thisDT.Rows.Count - 1
                thisDataRow = thisDT.Rows(intTempIndex)
                objVVL = New clsValidValueList


                ' Or evaluates both lookups. A row with either value null is skipped, and a
                ' missing column throws into the Catch.
                If thisDataRow("TableName") Is DBNull.Value Or _
                   thisDataRow("FieldName") Is DBNull.Value Then Continue For

                strReturnTableName = CType(thisDataRow("TableName"), String)

                objVVL.FieldTableName = strReturnTableName
                objVVL.FieldName = CType(thisDataRow("FieldName"), String)
                ' FieldValidValue repeats the field name, so each entry maps a name to itself.
                objVVL.FieldValidValue = CType(thisDataRow("FieldName"), String)
                aobjReturnFieldsCollection.Add(objVVL)
            Next

            Return True

        Catch ex As Exception
            Windows.Forms.MessageBox.Show(Err.Description, _
                                        "Error: " & Err.Number.ToString, _
                                         Windows.Forms.MessageBoxButtons.OK, _
                                         Windows.Forms.MessageBoxIcon.Warning)
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Resets the file at g_strINIOriginals(3) from the valid-value template and fills its
    ''' FieldsValidValueList table with one row per entry in aobjGivenFieldsCollection. Each row
    ''' copies the entry's table name, field name, data format and flag, stores FieldValidValue
    ''' without brackets, and gets the description Matching Fields Dictionary.
    ''' </summary>
    Public Function InitializeDictionary(ByVal aobjGivenFieldsCollection As ArrayList) As Boolean

        Dim thisDataSet As New DataSet()
        Dim thisDT As New DataTable

        Dim thisDataRow As DataRow
        Dim intTempIndex As Integer

        Dim strTemp As String

        ' The reset happens before anything is read, so a later failure leaves the file as the
        ' bare template.
        If Not MakeCopyFromLatestTemplate_ValiValueList(g_strINIOriginals(3)) Then Return False

        Dim thisXmlTextReader As Xml.XmlTextReader

        Try

            ' The same path is both the reset target and the file read back, so the table and its
            ' columns come from the fresh template.
            thisXmlTextReader = New Xml.XmlTextReader(g_strINIOriginals(3))
            thisXmlTextReader.XmlResolver = Nothing
            thisDataSet.Clear()
            thisDataSet.ReadXml(thisXmlTextReader)
            thisDT = thisDataSet.Tables("FieldsValidValueList")
            thisXmlTextReader.Close()

            If thisDT Is Nothing Then
                Windows.Forms.MessageBox.Show("Invalid template format." & vbCrLf & _
                                               g_strINIOriginals(3) & vbCrLf & _
                                              Err.Description, _
                                               "Error: " & Err.Number.ToString, _
                                               Windows.Forms.MessageBoxButtons.OK, _
                                               Windows.Forms.MessageBoxIcon.Exclamation)

                Return False
            End If
            ' All template rows are discarded, so only rows built from the collection remain.
            thisDT.Rows.Clear()
            ' Each element is resolved at run time, so any object with FieldValidValue,
            ' FieldTableName, FieldName, FieldDataFormat and FieldFlag members works.
            For intTempIndex = 0 To aobjGivenFieldsCollection.Count - 1
                thisDataRow = thisDT.NewRow()
                strTemp = aobjGivenFieldsCollection(intTempIndex).FieldValidValue.ToString
                ' Spaced brackets are removed before bare ones, so a space next to a bracket is
                ' removed along with it. [Lab ID] becomes Lab ID, while [A] [B] becomes AB.
                strTemp = (strTemp.Replace(" [", ""))
                strTemp = (strTemp.Replace("] ", ""))
                strTemp = (strTemp.Replace("[", ""))
                strTemp = (strTemp.Replace("]", ""))

                thisDataRow("FieldTableName") = aobjGivenFieldsCollection(intTempIndex).FieldTableName.ToString
                thisDataRow("FieldName") = aobjGivenFieldsCollection(intTempIndex).FieldName.ToString
                thisDataRow("FieldDataFormat") = aobjGivenFieldsCollection(intTempIndex).FieldDataFormat.ToString
                thisDataRow("FieldValidValue") = strTemp
                thisDataRow("FieldDescription") = "Matching Fields Dictionary"
                ' FieldFlag is converted with CStr, so a Boolean flag is stored as the text True
                ' or False.
                thisDataRow("FieldFlag") = CStr(aobjGivenFieldsCollection(intTempIndex).FieldFlag)

                thisDT.Rows.Add(thisDataRow)

            Next

            thisDataSet.WriteXml(g_strINIOriginals(3))
            thisDT.AcceptChanges()
            thisDataSet.AcceptChanges()
            thisDataSet.Dispose()
            Return True

        Catch ex As Exception
            Windows.Forms.MessageBox.Show(Err.Description, _
                                         "Error: " & Err.Number.ToString, _
                                          Windows.Forms.MessageBoxButtons.OK, _
                                          Windows.Forms.MessageBoxIcon.Warning)
            Return False
        End Try


    End Function
    ''' <summary>
    ''' Works like the single-argument InitializeDictionary, but keeps a field only when its
    ''' bracket-free value equals, ignoring case, the ToString of some entry in
    ''' aobjGivenAllValidFields. Fields with no match are left out of the file.
    ''' </summary>
    Public Function InitializeDictionary(ByVal aobjGivenFieldsCollection As ArrayList, _
                                         ByVal aobjGivenAllValidFields As ArrayList) As Boolean

        Dim thisDataSet As New DataSet()
        Dim thisDT As New DataTable

        Dim thisDataRow As DataRow
        Dim intTempIndex, intLoopIndex As Integer

        Dim strTemp As String

        Dim blnFieldExist As Boolean

        If Not MakeCopyFromLatestTemplate_ValiValueList(g_strINIOriginals(3)) Then Return False

        Dim thisXmlTextReader As Xml.XmlTextReader

        Try

            thisXmlTextReader = New Xml.XmlTextReader(g_strINIOriginals(3))
            thisXmlTextReader.XmlResolver = Nothing
            thisDataSet.Clear()
            thisDataSet.ReadXml(thisXmlTextReader)
            thisDT = thisDataSet.Tables("FieldsValidValueList")
            thisXmlTextReader.Close()

            If thisDT Is Nothing Then
                Windows.Forms.MessageBox.Show("Invalid template format." & vbCrLf & _
                                               g_strINIOriginals(3) & vbCrLf & _
                                              Err.Description, _
                                               "Error: " & Err.Number.ToString, _
                                               Windows.Forms.MessageBoxButtons.OK, _
                                               Windows.Forms.MessageBoxIcon.Exclamation)

                Return False
            End If
            thisDT.Rows.Clear()
            For intTempIndex = 0 To aobjGivenFieldsCollection.Count - 1

                blnFieldExist = False

                ' A row is created for every field but added only when a match is found; a row
                ' that is never added does not become part of the table.
                thisDataRow = thisDT.NewRow()
                strTemp = aobjGivenFieldsCollection(intTempIndex).FieldValidValue.ToString
                strTemp = (strTemp.Replace(" [", ""))
                strTemp = (strTemp.Replace("] ", ""))
                strTemp = (strTemp.Replace("[", ""))
                strTemp = (strTemp.Replace("]", ""))

                ' Linear search: for a field [Depth], the cleaned value Depth matches a
                ' valid-field entry written depth or DEPTH.
                For intLoopIndex = 0 To aobjGivenAllValidFields.Count - 1
                    If strTemp.ToUpper = aobjGivenAllValidFields(intLoopIndex).ToString.ToUpper Then
                        blnFieldExist = True
                        Exit For
                    End If
                Next

                If blnFieldExist Then
                    thisDataRow("FieldTableName") = aobjGivenFieldsCollection(intTempIndex).FieldTableName.ToString
                    thisDataRow("FieldName") = aobjGivenFieldsCollection(intTempIndex).FieldName.ToString
                    thisDataRow("FieldDataFormat") = aobjGivenFieldsCollection(intTempIndex).FieldDataFormat.ToString
                    thisDataRow("FieldValidValue") = strTemp
                    thisDataRow("FieldDescription") = "Matching Fields Dictionary"
                    thisDataRow("FieldFlag") = CStr(aobjGivenFieldsCollection(intTempIndex).FieldFlag)

                    thisDT.Rows.Add(thisDataRow)
                End If
            Next

            thisDataSet.WriteXml(g_strINIOriginals(3))
            thisDT.AcceptChanges()
            thisDataSet.AcceptChanges()
            thisDataSet.Dispose()
            Return True

        Catch ex As Exception
            Windows.Forms.MessageBox.Show(Err.Description, _
                                         "Error: " & Err.Number.ToString, _
                                          Windows.Forms.MessageBoxButtons.OK, _
                                          Windows.Forms.MessageBoxIcon.Warning)
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Appends dictionary rows to the FieldsValidValueList table at strGivenDestinationPath, one
    ''' for each user-input entry marked Converted Field. Unlike the other writers it keeps existing
    ''' rows, unless blnUsingEmptyTemplate resets the file first. A value is stored without brackets
    ''' when that form names a field in aobjGivenAllFieldsReadFromInput, and quote-trimmed
    ''' otherwise. Exact repeats of table, field and value are skipped.
    ''' </summary>
    Public Function SaveValidValueListCollectionAsDictionary(ByVal aobjGivenUserInput As ArrayList, _
                                                             ByVal aobjGivenAllFieldsReadFromInput As ArrayList, _
                                                             ByVal blnUsingEmptyTemplate As Boolean, _
                                                             ByVal strGivenDestinationPath As String) As Boolean

        If (blnUsingEmptyTemplate) Or Not IO.File.Exists(strGivenDestinationPath) Then
            If Not MakeCopyFromLatestTemplate_ValiValueList(strGivenDestinationPath) Then
                Return False
            End If

        End If

        ' An empty input list just resets the destination to the template, which removes any rows
        ' it had.
        If aobjGivenUserInput.Count = 0 Then
            Return MakeCopyFromLatestTemplate_ValiValueList(strGivenDestinationPath)
        End If


        Dim thisDataSet As New DataSet()
        Dim thisDT As New DataTable()

        Dim thisXmlTextReader As Xml.XmlTextReader

        ' Reading and processing are in separate Try blocks, so a read failure gets its own
        ' XML-handler message.
        Try

            thisXmlTextReader = New Xml.XmlTextReader(strGivenDestinationPath)
            thisXmlTextReader.XmlResolver = Nothing

            thisDataSet.Clear()

            thisDataSet.ReadXml(thisXmlTextReader)

            thisDT = thisDataSet.Tables("FieldsValidValueList")

            thisXmlTextReader.Close()

        Catch ex As Exception

            If thisXmlTextReader IsNot Nothing Then thisXmlTextReader.Close()

            System.Windows.Forms.MessageBox.Show("XML file handler failed." & vbCrLf & _
                                                  Err.Description, _
                                                  "Error: " & Err.Number.ToString, _
                                                  Windows.Forms.MessageBoxButtons.OK, _
                                                   Windows.Forms.MessageBoxIcon.Exclamation)

            Return False

        End Try


        Try

            If thisDT Is Nothing Then
                Windows.Forms.MessageBox.Show("Invalid template format." & vbCrLf & _
                                              strGivenDestinationPath & vbCrLf & _
                                              Err.Description, _
                                               "Error: " & Err.Number.ToString, _
                                               Windows.Forms.MessageBoxButtons.OK, _
                                               Windows.Forms.MessageBoxIcon.Exclamation)
                Return False
            End If

            Dim i, j As Integer
            Dim thisDataRow As DataRow
            Dim strTableName, strFieldName, strFieldValidValue As String
            Dim strTemp1, strTemp2 As String

            Dim blnFieldExist, blnFieldIsUnique As Boolean


            For i = 0 To aobjGivenUserInput.Count - 1

                ' Only entries whose FieldDescription is Converted Field, ignoring case, are
                ' written; all other entries are passed over.
                If aobjGivenUserInput(i).FieldDescription.ToUpper = "Converted Field".ToUpper Then

                    blnFieldExist = False
                    blnFieldIsUnique = False

                    ' The new row is created before the duplicate test and is simply never added
                    ' when the entry repeats.
                    thisDataRow = thisDT.NewRow()
                    strTableName = CStr(aobjGivenUserInput(i).FieldTableName.ToString)
                    strFieldName = CStr(aobjGivenUserInput(i).FieldName.ToString)
                    strFieldValidValue = CStr(aobjGivenUserInput(i).FieldValidValue.ToString)

                    strTemp1 = strFieldValidValue
                    strTemp2 = strFieldValidValue

                    ' strTemp1 is the bracket-free candidate. Two-space forms are removed before
                    ' one-space forms, so [Well] becomes Well and   [X]   with its padding becomes
                    ' X.
                    strTemp1 = (strTemp1.Replace("  [", ""))
                    strTemp1 = (strTemp1.Replace("]  ", ""))
                    strTemp1 = (strTemp1.Replace(" [", ""))
                    strTemp1 = (strTemp1.Replace("] ", ""))
                    strTemp1 = (strTemp1.Replace("[", ""))
                    strTemp1 = (strTemp1.Replace("]", ""))

                    ' strTemp2 is the quoted-text candidate. A quoted single space is first turned
                    ' into ' ' so the later trims cannot collapse it. Spaces beside double quotes
                    ' are then removed, so "abc" followed by a space becomes "abc".
                    strTemp2 = (strTemp2.Replace("""" & " " & """", "' '"))
                    strTemp2 = (strTemp2.Replace("  """, """"))
                    strTemp2 = (strTemp2.Replace("""  ", """"))
                    strTemp2 = (strTemp2.Replace(" """, """"))
                    strTemp2 = (strTemp2.Replace("""" & " ", """"))

                    ' For values of two or more characters, both Mid calls are evaluated under And,
                    ' not only the first. The outer quotes are removed only when the value both
                    ' starts and ends with a double quote.
                    If Len(strTemp2) >= 2 AndAlso (Mid(strTemp2, 1, 1) = """" And Mid(strTemp2, Len(strTemp2)) = """") Then
                        ' Mid is 1-based: for "abc", five characters long, it takes three
                        ' characters from position 2 and gives abc. A value of just two quotes
                        ' becomes empty.
                        strTemp2 = Mid(strTemp2, 2, Len(strTemp2) - 2)
                    End If

                    For j = 0 To aobjGivenAllFieldsReadFromInput.Count - 1
                        ' The bracket-free form is compared, ignoring case, with the ToString of
                        ' each field read from the input.
                        If strTemp1.ToUpper = (aobjGivenAllFieldsReadFromInput(j).ToString.ToUpper) Then
                            blnFieldExist = True
                            Exit For
                        End If
                    Next

                    ' The description records which form was kept: Matching Fields Dictionary for
                    ' a known field name, Predefined Fields Dictionary for the quote-trimmed text.
                    If blnFieldExist Then
                        strFieldValidValue = strTemp1
                        thisDataRow("FieldDescription") = "Matching Fields Dictionary"
                    Else
                        strFieldValidValue = strTemp2
                        thisDataRow("FieldDescription") = "Predefined Fields Dictionary"
                    End If


                    ' blnFieldIsUnique becomes True when an existing row has the same field name,
                    ' value and table name, ignoring case; that row may come from the file or from
                    ' an earlier pass of this loop. Such an entry is not added.
                    If thisDT.Rows.Count = 0 Then

                        blnFieldIsUnique = False
                    Else
                        For j = 0 To thisDT.Rows.Count - 1

                            ' And evaluates all three comparisons for every row. Each side is
                            ' upper-cased, so case never makes two entries differ.
                            If strFieldName.ToUpper = (CStr(thisDT.Rows(j)("FieldName").ToString.ToUpper)) And _
                               strFieldValidValue.ToUpper = (CStr(thisDT.Rows(j)("FieldValidValue").ToString.ToUpper)) And _
                               strTableName.ToUpper = (CStr(thisDT.Rows(j)("FieldTableName").ToString.ToUpper)) Then
                                blnFieldIsUnique = True
                                Exit For
                            End If
                        Next
                    End If

                    If blnFieldIsUnique = False Then

                        thisDataRow("FieldTableName") = aobjGivenUserInput(i).FieldTableName.ToString
                        thisDataRow("FieldName") = strFieldName
                        thisDataRow("FieldDataFormat") = aobjGivenUserInput(i).FieldDataFormat.ToString
                        thisDataRow("FieldValidValue") = strFieldValidValue
                        thisDataRow("FieldFlag") = CStr(aobjGivenUserInput(i).FieldFlag)

                        thisDT.Rows.Add(thisDataRow)

                    End If


                End If
            Next

            ' The whole DataSet, kept rows plus new ones, is written back to the same path, which
            ' the reader has already released.
            thisDataSet.WriteXml(strGivenDestinationPath)
            thisDT.AcceptChanges()
            thisDataSet.AcceptChanges()
            thisDataSet.Dispose()

            Return True

        Catch ex As Exception

            System.Windows.Forms.MessageBox.Show(Err.Description, _
                                                  "Error: " & Err.Number.ToString, _
                                                  Windows.Forms.MessageBoxButtons.OK, _
                                                   Windows.Forms.MessageBoxIcon.Exclamation)
            Return False

        End Try


    End Function

End Module
