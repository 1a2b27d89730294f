Imports System.IO
Imports System.Net
Imports System.Web
Imports System.Xml


Namespace EPIPHINY
Module modVersionOnLine
    ''' <summary>
    ''' Module-wide instance shared by the functions here. Its WebUrl_ObviroLicenseServerSiteUrl is
    ''' the base for the validation request and appears in that function's error box. Its
    ''' WebUrl_ObviroWebSite is the address offered when the template file has to be downloaded.
    ''' </summary>
    Public gObviroConst As New EltaTix.clsConstent

    ''' <summary>
    ''' Asks the license server whether this installation may receive online updates. It first
    ''' probes connectivity, then sends one GET with the license name in the query string, then
    ''' checks the prefix of the reply. On both success and refusal, the server's full reply comes
    ''' back through strReturnErrMsg, so callers can show it either way. If an exception is thrown,
    ''' strReturnErrMsg is left as the caller passed it and only a message box reports the problem.
    ''' </summary>
    Public Function OnLineUpdatesValidation(ByRef strReturnErrMsg As String) As Boolean
        Try
            ' The probe already shows its own message box on failure. The user therefore sees that
            ' box, and the caller also receives this text.
            If CheckInternetConnection() = False Then
                strReturnErrMsg = "Internet connection error."
                Return False
            End If

            ' The license name comes from the global registration object. The DirectCast throws if
            ' EpiphinyReg is not that registration type, and that exception lands in the Catch
            ' below.
            Dim strLicenseKey As String = DirectCast(EpiphinyReg, EltaTix.clsObviroSimpleReg).EPI_ReleasedLicenseName
            ' Encoding stops spaces and reserved characters from breaking the query string. For
            ' example, "A B&C" becomes "A+B%26C", so the server reads one LicenseKey value instead
            ' of an extra parameter.
            Dim strRegCodeSafe As String = HttpUtility.UrlEncode(strLicenseKey)
            ' The base URL is joined as it stands, so it must already end with a slash for the
            ' page name to form a valid path.
            Dim strUrl As String = gObviroConst.WebUrl_ObviroLicenseServerSiteUrl & "EpiOnlineUpdatesValidation.aspx?LicenseKey=" & strRegCodeSafe
            Dim req As WebRequest = WebRequest.Create(strUrl)
            ' GetResponse throws a WebException on timeouts and on non-success HTTP statuses.
            ' Those cases never reach the content checks below; they end in the Catch with False.
            Dim resp As HttpWebResponse = DirectCast(req.GetResponse(), HttpWebResponse)
            Dim receiveStream As Stream = resp.GetResponseStream()
            Dim sr As New StreamReader(receiveStream)
            ' The whole body is read as text, but only its first characters decide the verdict.
            Dim ServerReturn As String = sr.ReadToEnd
            ' An empty body is treated as a server failure, not as a refusal from the server.
            If ServerReturn Is Nothing OrElse Len(ServerReturn) = 0 Then
                strReturnErrMsg = "Server response error."
                Return False
            End If

            ' Compares the first six characters against "pass: ", including the trailing space,
            ' ignoring case. "PASS: licence ok" passes, while "Pass:ok" and "Failed" do not. Mid
            ' returns the whole string when it is shorter than six characters, so a very short
            ' reply simply fails the comparison.
            If Mid(ServerReturn, 1, 6).ToLower = "Pass: ".ToLower Then
                strReturnErrMsg = ServerReturn
                Return True
            Else
                ' Any reply that does not start with the pass prefix counts as a refusal, but its
                ' text is still returned for display.
                strReturnErrMsg = ServerReturn
                Return False
            End If

        Catch objException As Exception
            ' Err.Description and Err.Number describe the caught exception. The server base URL is
            ' added so the user can see which address was being contacted.
            MessageBox.Show(Err.Description & vbCrLf & vbCrLf & gObviroConst.WebUrl_ObviroLicenseServerSiteUrl, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Treats "internet available" as being able to get any response from a fixed public address. A
    ''' timeout, a name resolution failure, a proxy block or an HTTP error status all throw, show a
    ''' message box and yield False. Because of that box, callers do not need to explain the cause
    ''' themselves.
    ''' </summary>
    Public Function CheckInternetConnection() As Boolean
        Try

            ' This reachability target says nothing about the license server itself. The license
            ' server is only tested by the request that follows in OnLineUpdatesValidation.
            Dim objUrl As New System.Uri("http://www.google.com")
            Dim objWebReq As System.Net.WebRequest
            objWebReq = System.Net.WebRequest.Create(objUrl)
            Dim objResp As System.Net.WebResponse
            ' The body is never read; obtaining a response object is enough to count as connected.
            objResp = objWebReq.GetResponse
            ' Closing releases the connection held by the response before the function reports
            ' success.
            objResp.Close()
            objResp = Nothing
            Return True

        Catch objException As Exception
            ' The exception text is included, so the user can tell a timeout from, say, a name
            ' resolution failure.
            MessageBox.Show("Internet access is not available." & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Downloads strGivenURL to strGivenPath in one blocking call and reports the outcome as a
    ''' Boolean. Errors are shown to the user here, so callers only branch on the result.
    ''' DownloadFile overwrites an existing file at the target path, and the target folder must
    ''' already exist or the call throws.
    ''' </summary>
    Public Function DownloadFromUrl(ByVal strGivenURL As String, ByVal strGivenPath As String) As Boolean
        ' Initialised before the Try so the error message can still be built if GetFileName
        ' throws, for example on a path with invalid characters. In that case the name line in the
        ' message is blank.
        Dim strItemName As String = ""
        Try
            ' Used only in the error text. For example, "C:\Data\list.xml" gives "list.xml".
            strItemName = Path.GetFileName(strGivenPath)

            ' The Using block disposes the client whether the download succeeds or throws.
            Using objWebClient As WebClient = New WebClient
                objWebClient.DownloadFile(strGivenURL, strGivenPath)
            End Using
            ' Reached only when DownloadFile returned without an exception.
            Return True
        Catch ex As Exception
            ' Only the file name is shown, not the URL or the full path, followed by the exception
            ' text.
            MessageBox.Show("Could not download the file." & vbCrLf & strItemName & vbCrLf & vbCrLf & _
                            Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Writes a fresh local version file, System\OBVIRO.version, containing ten rows. They hold
    ''' this program's assembly version, the numbers reported by the EltaTix, ValiTest, RapidReport
    ''' and SensorDataFastLane version classes, and fixed numbers for Template, Help, Gigasoft,
    ''' TalneLio and UpdateVersion. The XML template supplies the table name and column layout. The
    ''' file is written only after every row has been built. These are the same ten names
    ''' CompareVersionFile looks up, so the two functions must be changed together.
    ''' </summary>
    Public Function CreateEmptyVersionFile() As Boolean
        'Check if template file exists, if not, propose to download it.
        Dim strPathOfTemplate As String = g_strApplPath & "\Templates\ValidValueListTemplate.xml"
        Try
            ' When the template is missing, the user gets a download dialog pointing at the web
            ' site. Only a download the dialog reports as done lets the method continue.
            If Not File.Exists(strPathOfTemplate) Then
                Dim objDownloadResource As New EltaTix.frmDownload
                Dim objClsItem As New EltaTix.clsDownloadItem
                objClsItem.SetValuesByLocalPath(strPathOfTemplate, "")
                objDownloadResource.UserSelectedDownloadItem = objClsItem
                objDownloadResource.StatusMessage = "The general Valid Value List template (xml file) is missing, please download it from our web site."
                objDownloadResource.UserURL = gObviroConst.WebUrl_ObviroWebSite
                ' ShowDialog blocks until the dialog closes, so SuccessfullyDone is read only
                ' after the download attempt has finished.
                objDownloadResource.ShowDialog()
                ' A cancel or a failed download ends the method here. A reported success falls
                ' through to reading the template; if the file is still absent, that read fails in
                ' the next Try and returns False.
                If objDownloadResource.SuccessfullyDone = False Then
                    MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End If
        Catch objException As Exception
            ' Covers exceptions from checking the template path and from creating or showing the
            ' download dialog.
            MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting." & vbCrLf & _
                            Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

        ' This is the same path that CompareVersionFile reads as the local side of its comparison.
        Dim strPathOfVersionFile As String = g_strApplPath & "\System\OBVIRO.version"
        Dim xmlDataSet As DataSet = New DataSet
        Dim xmlDstDataTable As DataTable = New DataTable
        Try
            '########## Load each valid value list ###########
            Using thisTextReader As New XmlTextReader(strPathOfTemplate)
                ' With no resolver, DTDs and external entities referenced from the template are
                ' not fetched while it is read.
                thisTextReader.XmlResolver = Nothing
                xmlDataSet.Clear()
                ' ReadXml infers the schema from the template's elements. The six column names
                ' assigned below must therefore exist in it; assigning a column the template lacks
                ' throws and returns False from the last Catch.
                xmlDataSet.ReadXml(thisTextReader)
                ' If the template has no FieldsValidValueList element, this yields Nothing.
                ' Clearing its rows below then throws, which also ends in the last Catch.
                xmlDstDataTable = xmlDataSet.Tables("FieldsValidValueList")
                thisTextReader.Close()
            End Using
            ' \\\\\\\\\\ End of the valid value lists loading /////////

        Catch objException As Exception
            ' Template read failures end here before anything is written. These include malformed
            ' XML, a locked file, or a template still missing after the dialog.
            MessageBox.Show("XML file handler failed." & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try

        Try
            ' The template's own rows are removed so that only the version rows below are written.
            ' The columns remain, and they are the reason the template is loaded at all.
            xmlDstDataTable.Rows.Clear()
            Dim objDataRow As DataRow

            ' Every row uses the list columns the same way: FieldDataFormat holds the major
            ' number, FieldValidValue the minor, and FieldDescription the build. FieldFlag is set
            ' to False in all ten rows.
            objDataRow = xmlDstDataTable.NewRow()
            objDataRow("FieldTableName") = "ObviroVersion"
            objDataRow("FieldName") = "OBVIRO"
            objDataRow("FieldDataFormat") = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.Major
            objDataRow("FieldValidValue") = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.Minor()
            objDataRow("FieldDescription") = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.Build()
            objDataRow("FieldFlag") = False
            xmlDstDataTable.Rows.Add(objDataRow)

            ' Template and Help are fixed at 1.0.0 here rather than read from anywhere, so a
            ' freshly written local file always reports them as 1.0.0.
            objDataRow = xmlDstDataTable.NewRow()
            objDataRow("FieldTableName") = "ObviroVersion"
            objDataRow("FieldName") = "Template"
            objDataRow("FieldDataFormat") = "1"
            objDataRow("FieldValidValue") = "0"
            objDataRow("FieldDescription") = "0"
            objDataRow("FieldFlag") = False
            xmlDstDataTable.Rows.Add(objDataRow)

            objDataRow = xmlDstDataTable.NewRow()
            objDataRow("FieldTableName") = "ObviroVersion"
            objDataRow("FieldName") = "Help"
            objDataRow("FieldDataFormat") = "1"
            objDataRow("FieldValidValue") = "0"
            objDataRow("FieldDescription") = "0"
            objDataRow("FieldFlag") = False
            xmlDstDataTable.Rows.Add(objDataRow)

            ' The EltaTix, ValiTest, RapidReport and SensorDataFastLane rows take their numbers
            ' from each library's version class, in the same major, minor, build order as the
            ' program row.
            Dim objEltaTixVersion As New EltaTix.clsEltaTixVersion
            objDataRow = xmlDstDataTable.NewRow()
            objDataRow("FieldTableName") = "ObviroVersion"
            objDataRow("FieldName") = "EltaTix"
            objDataRow("FieldDataFormat") = objEltaTixVersion.VersionMajor
            objDataRow("FieldValidValue") = objEltaTixVersion.VersionMinor
            objDataRow("FieldDescription") = objEltaTixVersion.VersionBuild
            objDataRow("FieldFlag") = False
            xmlDstDataTable.Rows.Add(objDataRow)

            Dim objValiTestVersion As New ValiTest.clsValiTestDllVersion
            objDataRow = xmlDstDataTable.NewRow()
            objDataRow("FieldTableName") = "ObviroVersion"
            objDataRow("FieldName") = "ValiTest"
            objDataRow("FieldDataFormat") = objValiTestVersion.VersionMajor
            objDataRow("FieldValidValue") = objValiTestVersion.VersionMinor
            objDataRow("FieldDescription") = objValiTestVersion.VersionBuild
            objDataRow("FieldFlag") = False
            xmlDstDataTable.Rows.Add(objDataRow)

            Dim objRapidReportVersion As New RapidReport.clsRapidReportDllVersion
            objDataRow = xmlDstDataTable.NewRow()
            objDataRow("FieldTableName") = "ObviroVersion"
            objDataRow("FieldName") = "RapidReport"
            objDataRow("FieldDataFormat") = objRapidReportVersion.VersionMajor
            objDataRow("FieldValidValue") = objRapidReportVersion.VersionMinor
            objDataRow("FieldDescription") = objRapidReportVersion.VersionBuild
            objDataRow("FieldFlag") = False
            xmlDstDataTable.Rows.Add(objDataRow)

            Dim objSensorDataFastLaneVersion As New SensorDataFastLane.clsSensorDataFastLaneDllVersion
            objDataRow = xmlDstDataTable.NewRow()
            objDataRow("FieldTableName") = "ObviroVersion"
            objDataRow("FieldName") = "SensorDataFastLane"
            objDataRow("FieldDataFormat") = objSensorDataFastLaneVersion.VersionMajor
            objDataRow("FieldValidValue") = objSensorDataFastLaneVersion.VersionMinor
            objDataRow("FieldDescription") = objSensorDataFastLaneVersion.VersionBuild
            objDataRow("FieldFlag") = False
            xmlDstDataTable.Rows.Add(objDataRow)

            Dim objGigasoftVersion As New SensorDataFastLane.clsSensorDataFastLaneDllVersion
            ' The Gigasoft row is written with the fixed numbers 1.0.0, like Template and Help.
            objDataRow = xmlDstDataTable.NewRow()
            objDataRow("FieldTableName") = "ObviroVersion"
            objDataRow("FieldName") = "Gigasoft"
            objDataRow("FieldDataFormat") = "1"
            objDataRow("FieldValidValue") = "0"
            objDataRow("FieldDescription") = "0"
            objDataRow("FieldFlag") = False
            xmlDstDataTable.Rows.Add(objDataRow)

            ' TalneLio is fixed at 1.2.0. CompareVersionFile reports its result through
            ' blnLiveNeedUpdate.
            objDataRow = xmlDstDataTable.NewRow()
            objDataRow("FieldTableName") = "ObviroVersion"
            objDataRow("FieldName") = "TalneLio"
            objDataRow("FieldDataFormat") = "1"
            objDataRow("FieldValidValue") = "2"
            objDataRow("FieldDescription") = "0"
            objDataRow("FieldFlag") = False
            xmlDstDataTable.Rows.Add(objDataRow)

            ' UpdateVersion is also fixed at 1.2.0. In CompareVersionFile it sets
            ' blnUpdatesNeedUpdate.
            objDataRow = xmlDstDataTable.NewRow()
            objDataRow("FieldTableName") = "ObviroVersion"
            objDataRow("FieldName") = "UpdateVersion"
            objDataRow("FieldDataFormat") = "1"
            objDataRow("FieldValidValue") = "2"
            objDataRow("FieldDescription") = "0"
            objDataRow("FieldFlag") = False
            xmlDstDataTable.Rows.Add(objDataRow)

            ' WriteXml writes the whole DataSet and replaces any existing OBVIRO.version. The
            ' System folder must already exist, otherwise this throws.
            xmlDataSet.WriteXml(strPathOfVersionFile)

            ' These calls run after the write, so they do not change what was saved to the file.
            xmlDstDataTable.AcceptChanges()
            xmlDataSet.AcceptChanges()
            xmlDataSet.Dispose()

            Return True
        Catch objException As Exception
            ' Any failure while building rows or writing ends here with False. Examples are a
            ' missing column, a value that cannot be converted, or an access error on the target
            ' file.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Decides, per component, whether an update is needed by comparing the local version file with
    ''' a server copy already saved next to it. Each component row is found by FieldName, and each
    ''' side becomes a clsValidValueList object. The flag is then set from the answers of
    ''' SimplySameAs and SimplyOldererThan. All ten ByRef flags are assigned only when the method
    ''' returns True, so callers must check the result before trusting them.
    ''' </summary>
    Public Function CompareVersionFile(ByRef blnProgramNeedUpdate As Boolean, ByRef blnTemplateNeedUpdate As Boolean, ByRef blnHelpNeedUpdate As Boolean, _
                                       ByRef blnDllNeedUpdate_EpiClass As Boolean, ByRef blnDllNeedUpdate_VT As Boolean, ByRef blnDllNeedUpdate_RR As Boolean, _
                                       ByRef blnDllNeedUpdate_TDFL As Boolean, ByRef blnDllNeedUpdate_Gigasoft As Boolean, ByRef blnLiveNeedUpdate As Boolean, _
                                       ByRef blnUpdatesNeedUpdate As Boolean) As Boolean
        ' Local side, as written by CreateEmptyVersionFile.
        Dim strPathOfVersionFile As String = g_strApplPath & "\System\OBVIRO.version"
        ' The server side is read from disk; this method downloads nothing. The file must already
        ' be in the System folder before the call.
        Dim strPathOfVersionFileOnServer As String = g_strApplPath & "\System\WebObviro.version"

        Dim xmlDataSet As DataSet = New DataSet
        Dim xmlDstDataTable As DataTable = New DataTable

        Dim xmlDataSet_Server As DataSet = New DataSet
        Dim xmlDstDataTable_Server As DataTable = New DataTable
        Try
            '########## Load each valid value list ###########
            Using thisTextReader As New XmlTextReader(strPathOfVersionFile), thisTextReader_Server As New XmlTextReader(strPathOfVersionFileOnServer)
                ' As in CreateEmptyVersionFile, external resources referenced from either file are
                ' not resolved.
                thisTextReader.XmlResolver = Nothing
                thisTextReader_Server.XmlResolver = Nothing
                xmlDataSet.Clear()
                xmlDataSet_Server.Clear()
                ' If either file is missing or malformed, the read throws. The method then returns
                ' False with every flag left as the caller passed it.
                xmlDataSet.ReadXml(thisTextReader)
                ' A missing FieldsValidValueList table gives Nothing here. The row count check
                ' below then throws, and the comparison Catch reports it.
                xmlDstDataTable = xmlDataSet.Tables("FieldsValidValueList")
                xmlDataSet_Server.ReadXml(thisTextReader_Server)
                xmlDstDataTable_Server = xmlDataSet_Server.Tables("FieldsValidValueList")
                thisTextReader.Close()
                thisTextReader_Server.Close()
            End Using
            ' \\\\\\\\\\ End of the valid value lists loading /////////

        Catch objException As Exception
            ' This also covers the case where the server copy was never saved to the System
            ' folder.
            MessageBox.Show("XML file handler failed." & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try

        Try

            '-- First check the data exists.
            If xmlDstDataTable.Rows.Count = 0 Then
                ' Files with no rows are refused before any flag is set, so an empty table is
                ' never compared.
                MessageBox.Show("Local XML file has no value inside.", "Error: Unknown", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
            If xmlDstDataTable_Server.Rows.Count = 0 Then
                MessageBox.Show("Web XML file has no value inside.", "Error: Unknown", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            '-- Read local version into variables.
            Dim objDataRow As DataRow
            Dim intCount As Integer
            ' All twenty holders start as default-constructed objects. A component whose row is
            ' absent from a file keeps that default object and is compared in that state.
            Dim objclsValidValueList_OBVIRO_Local As New EltaTix.clsValidValueList
            Dim objclsValidValueList_Template_Local As New EltaTix.clsValidValueList
            Dim objclsValidValueList_Help_Local As New EltaTix.clsValidValueList
            Dim objclsValidValueList_EpiClass_Local As New EltaTix.clsValidValueList
            Dim objclsValidValueList_VT_Local As New EltaTix.clsValidValueList
            Dim objclsValidValueList_RR_Local As New EltaTix.clsValidValueList
            Dim objclsValidValueList_TDFL_Local As New EltaTix.clsValidValueList
            Dim objclsValidValueList_Gigasoft_Local As New EltaTix.clsValidValueList
            Dim objclsValidValueList_TalneLio_Local As New EltaTix.clsValidValueList
            Dim objclsValidValueList_UpdateVersion_Local As New EltaTix.clsValidValueList
            Dim objclsValidValueList_OBVIRO_Server As New EltaTix.clsValidValueList
            Dim objclsValidValueList_Template_Server As New EltaTix.clsValidValueList
            Dim objclsValidValueList_Help_Server As New EltaTix.clsValidValueList
            Dim objclsValidValueList_EpiClass_Server As New EltaTix.clsValidValueList
            Dim objclsValidValueList_VT_Server As New EltaTix.clsValidValueList
            Dim objclsValidValueList_RR_Server As New EltaTix.clsValidValueList
            Dim objclsValidValueList_TDFL_Server As New EltaTix.clsValidValueList
            Dim objclsValidValueList_Gigasoft_Server As New EltaTix.clsValidValueList
            Dim objclsValidValueList_TalneLio_Server As New EltaTix.clsValidValueList
            Dim objclsValidValueList_UpdateVersion_Server As New EltaTix.clsValidValueList
            ' Both FieldTableName and FieldName are matched ignoring case; for example,
            ' "obviroversion" with "helP" fills the Help holder. Rows of other tables are skipped.
            ' If a name appears twice, the later row wins, because each match replaces the holder.
            For intCount = 0 To xmlDstDataTable.Rows.Count - 1
                objDataRow = xmlDstDataTable.Rows(intCount)
                If objDataRow("FieldTableName").ToString.ToUpper = "ObviroVersion".ToUpper Then
                    If objDataRow("FieldName").ToString.ToUpper = "OBVIRO".ToUpper Then
                        ' CBool converts the text "True" or "False", but throws on an empty or
                        ' non-Boolean FieldFlag. Such a throw aborts the whole comparison with
                        ' False.
                        objclsValidValueList_OBVIRO_Local = New EltaTix.clsValidValueList(objDataRow("FieldTableName").ToString, _
                                                                                          objDataRow("FieldName").ToString, _
                                                                                          objDataRow("FieldDataFormat").ToString, _
                                                                                          objDataRow("FieldValidValue").ToString, _
                                                                                          objDataRow("FieldDescription").ToString, _
                                                                                          CBool(objDataRow("FieldFlag")))
                    End If
                    If objDataRow("FieldName").ToString.ToUpper = "Template".ToUpper Then
                        objclsValidValueList_Template_Local = New EltaTix.clsValidValueList(objDataRow("FieldTableName").ToString, _
                                                                                          objDataRow("FieldName").ToString, _
                                                                                          objDataRow("FieldDataFormat").ToString, _
                                                                                          objDataRow("FieldValidValue").ToString, _
                                                                                          objDataRow("FieldDescription").ToString, _
                                                                                          CBool(objDataRow("FieldFlag")))
                    End If
                    If objDataRow("FieldName").ToString.ToUpper = "Help".ToUpper Then
                        objclsValidValueList_Help_Local = New EltaTix.clsValidValueList(objDataRow("FieldTableName").ToString, _
                                                                                          objDataRow("FieldName").ToString, _
                                                                                          objDataRow("FieldDataFormat").ToString, _
                                                                                          objDataRow("FieldValidValue").ToString, _
                                                                                          objDataRow("FieldDescription").ToString, _
                                                                                          CBool(objDataRow("FieldFlag")))
                    End If
                    If objDataRow("FieldName").ToString.ToUpper = "EltaTix".ToUpper Then
                        objclsValidValueList_EpiClass_Local = New EltaTix.clsValidValueList(objDataRow("FieldTableName").ToString, _
                                                                                          objDataRow("FieldName").ToString, _
                                                                                          objDataRow("FieldDataFormat").ToString, _
                                                                                          objDataRow("FieldValidValue").ToString, _
                                                                                          objDataRow("FieldDescription").ToString, _
                                                                                          CBool(objDataRow("FieldFlag")))
                    End If
                    If objDataRow("FieldName").ToString.ToUpper = "ValiTest".ToUpper Then
                        objclsValidValueList_VT_Local = New EltaTix.clsValidValueList(objDataRow("FieldTableName").ToString, _
                                                                                          objDataRow("FieldName").ToString, _
                                                                                          objDataRow("FieldDataFormat").ToString, _
                                                                                          objDataRow("FieldValidValue").ToString, _
                                                                                          objDataRow("FieldDescription").ToString, _
                                                                                          CBool(objDataRow("FieldFlag")))
                    End If
                    If objDataRow("FieldName").ToString.ToUpper = "RapidReport".ToUpper Then
                        objclsValidValueList_RR_Local = New EltaTix.clsValidValueList(objDataRow("FieldTableName").ToString, _
                                                                                          objDataRow("FieldName").ToString, _
                                                                                          objDataRow("FieldDataFormat").ToString, _
                                                                                          objDataRow("FieldValidValue").ToString, _
                                                                                          objDataRow("FieldDescription").ToString, _
                                                                                          CBool(objDataRow("FieldFlag")))
                    End If
                    If objDataRow("FieldName").ToString.ToUpper = "SensorDataFastLane".ToUpper Then
                        objclsValidValueList_TDFL_Local = New EltaTix.clsValidValueList(objDataRow("FieldTableName").ToString, _
                                                                                          objDataRow("FieldName").ToString, _
                                                                                          objDataRow("FieldDataFormat").ToString, _
                                                                                          objDataRow("FieldValidValue").ToString, _
                                                                                          objDataRow("FieldDescription").ToString, _
                                                                                          CBool(objDataRow("FieldFlag")))
                    End If
                    If objDataRow("FieldName").ToString.ToUpper = "Gigasoft".ToUpper Then
                        objclsValidValueList_Gigasoft_Local = New EltaTix.clsValidValueList(objDataRow("FieldTableName").ToString, _
                                                                                          objDataRow("FieldName").ToString, _
                                                                                          objDataRow("FieldDataFormat").ToString, _
                                                                                          objDataRow("FieldValidValue").ToString, _
                                                                                          objDataRow("FieldDescription").ToString, _
                                                                                          CBool(objDataRow("FieldFlag")))
                    End If
                    If objDataRow("FieldName").ToString.ToUpper = "TalneLio".ToUpper Then
                        objclsValidValueList_TalneLio_Local = New EltaTix.clsValidValueList(objDataRow("FieldTableName").ToString, _
                                                                                          objDataRow("FieldName").ToString, _
                                                                                          objDataRow("FieldDataFormat").ToString, _
                                                                                          objDataRow("FieldValidValue").ToString, _
                                                                                          objDataRow("FieldDescription").ToString, _
                                                                                          CBool(objDataRow("FieldFlag")))
                    End If
                    If objDataRow("FieldName").ToString.ToUpper = "UpdateVersion".ToUpper Then
                        objclsValidValueList_UpdateVersion_Local = New EltaTix.clsValidValueList(objDataRow("FieldTableName").ToString, _
                                                                                          objDataRow("FieldName").ToString, _
                                                                                          objDataRow("FieldDataFormat").ToString, _
                                                                                          objDataRow("FieldValidValue").ToString, _
                                                                                          objDataRow("FieldDescription").ToString, _
                                                                                          CBool(objDataRow("FieldFlag")))
                    End If
                End If
            Next

            '-- Read server version into variables.
            For intCount = 0 To xmlDstDataTable_Server.Rows.Count - 1
                ' Same lookup as the local loop, this time filling the _Server holders from the
                ' server copy.
                objDataRow = xmlDstDataTable_Server.Rows(intCount)
                If objDataRow("FieldTableName").ToString.ToUpper = "ObviroVersion".ToUpper Then
                    If objDataRow("FieldName").ToString.ToUpper = "OBVIRO".ToUpper Then
                        objclsValidValueList_OBVIRO_Server = New EltaTix.clsValidValueList(objDataRow("FieldTableName").ToString, _
                                                                                          objDataRow("FieldName").ToString, _
                                                                                          objDataRow("FieldDataFormat").ToString, _
                                                                                          objDataRow("FieldValidValue").ToString, _
                                                                                          objDataRow("FieldDescription").ToString, _
                                                                                          CBool(objDataRow("FieldFlag")))
                    End If
                    If objDataRow("FieldName").ToString.ToUpper = "Template".ToUpper Then
                        objclsValidValueList_Template_Server = New EltaTix.clsValidValueList(objDataRow("FieldTableName").ToString, _
                                                                                          objDataRow("FieldName").ToString, _
                                                                                          objDataRow("FieldDataFormat").ToString, _
                                                                                          objDataRow("FieldValidValue").ToString, _
                                                                                          objDataRow("FieldDescription").ToString, _
                                                                                          CBool(objDataRow("FieldFlag")))
                    End If
                    If objDataRow("FieldName").ToString.ToUpper = "Help".ToUpper Then
                        objclsValidValueList_Help_Server = New EltaTix.clsValidValueList(objDataRow("FieldTableName").ToString, _
                                                                                          objDataRow("FieldName").ToString, _
                                                                                          objDataRow("FieldDataFormat").ToString, _
                                                                                          objDataRow("FieldValidValue").ToString, _
                                                                                          objDataRow("FieldDescription").ToString, _
                                                                                          CBool(objDataRow("FieldFlag")))
                    End If
                    If objDataRow("FieldName").ToString.ToUpper = "EltaTix".ToUpper Then
                        objclsValidValueList_EpiClass_Server = New EltaTix.clsValidValueList(objDataRow("FieldTableName").ToString, _
                                                                                          objDataRow("FieldName").ToString, _
                                                                                          objDataRow("FieldDataFormat").ToString, _
                                                                                          objDataRow("FieldValidValue").ToString, _
                                                                                          objDataRow("FieldDescription").ToString, _
                                                                                          CBool(objDataRow("FieldFlag")))
                    End If
                    If objDataRow("FieldName").ToString.ToUpper = "ValiTest".ToUpper Then
                        objclsValidValueList_VT_Server = New EltaTix.clsValidValueList(objDataRow("FieldTableName").ToString, _
                                                                                          objDataRow("FieldName").ToString, _
                                                                                          objDataRow("FieldDataFormat").ToString, _
                                                                                          objDataRow("FieldValidValue").ToString, _
                                                                                          objDataRow("FieldDescription").ToString, _
                                                                                          CBool(objDataRow("FieldFlag")))
                    End If
                    If objDataRow("FieldName").ToString.ToUpper = "RapidReport".ToUpper Then
                        objclsValidValueList_RR_Server = New EltaTix.clsValidValueList(objDataRow("FieldTableName").ToString, _
                                                                                          objDataRow("FieldName").ToString, _
                                                                                          objDataRow("FieldDataFormat").ToString, _
                                                                                          objDataRow("FieldValidValue").ToString, _
                                                                                          objDataRow("FieldDescription").ToString, _
                                                                                          CBool(objDataRow("FieldFlag")))
                    End If
                    If objDataRow("FieldName").ToString.ToUpper = "SensorDataFastLane".ToUpper Then
                        objclsValidValueList_TDFL_Server = New EltaTix.clsValidValueList(objDataRow("FieldTableName").ToString, _
                                                                                          objDataRow("FieldName").ToString, _
                                                                                          objDataRow("FieldDataFormat").ToString, _
                                                                                          objDataRow("FieldValidValue").ToString, _
                                                                                          objDataRow("FieldDescription").ToString, _
                                                                                          CBool(objDataRow("FieldFlag")))
                    End If
                    If objDataRow("FieldName").ToString.ToUpper = "Gigasoft".ToUpper Then
                        objclsValidValueList_Gigasoft_Server = New EltaTix.clsValidValueList(objDataRow("FieldTableName").ToString, _
                                                                                          objDataRow("FieldName").ToString, _
                                                                                          objDataRow("FieldDataFormat").ToString, _
                                                                                          objDataRow("FieldValidValue").ToString, _
                                                                                          objDataRow("FieldDescription").ToString, _
                                                                                          CBool(objDataRow("FieldFlag")))
                    End If
                    If objDataRow("FieldName").ToString.ToUpper = "TalneLio".ToUpper Then
                        objclsValidValueList_TalneLio_Server = New EltaTix.clsValidValueList(objDataRow("FieldTableName").ToString, _
                                                                                          objDataRow("FieldName").ToString, _
                                                                                          objDataRow("FieldDataFormat").ToString, _
                                                                                          objDataRow("FieldValidValue").ToString, _
                                                                                          objDataRow("FieldDescription").ToString, _
                                                                                          CBool(objDataRow("FieldFlag")))
                    End If
                    If objDataRow("FieldName").ToString.ToUpper = "UpdateVersion".ToUpper Then
                        objclsValidValueList_UpdateVersion_Server = New EltaTix.clsValidValueList(objDataRow("FieldTableName").ToString, _
                                                                                          objDataRow("FieldName").ToString, _
                                                                                          objDataRow("FieldDataFormat").ToString, _
                                                                                          objDataRow("FieldValidValue").ToString, _
                                                                                          objDataRow("FieldDescription").ToString, _
                                                                                          CBool(objDataRow("FieldFlag")))
                    End If
                End If
            Next

            '-- Compare version one by one 
            If objclsValidValueList_OBVIRO_Local Is Nothing Then
                ' For each component: a Nothing holder means an update is needed, and an equal
                ' pair means none is needed. Otherwise the flag is whatever SimplyOldererThan
                ' returns for local compared with server.
                blnProgramNeedUpdate = True
            ElseIf objclsValidValueList_OBVIRO_Local.SimplySameAs(objclsValidValueList_OBVIRO_Server) Then
                blnProgramNeedUpdate = False
            Else
                blnProgramNeedUpdate = objclsValidValueList_OBVIRO_Local.SimplyOldererThan(objclsValidValueList_OBVIRO_Server)
            End If

            If objclsValidValueList_Template_Local Is Nothing Then
                blnTemplateNeedUpdate = True
            ElseIf objclsValidValueList_Template_Local.SimplySameAs(objclsValidValueList_Template_Server) Then
                blnTemplateNeedUpdate = False
            Else
                blnTemplateNeedUpdate = objclsValidValueList_Template_Local.SimplyOldererThan(objclsValidValueList_Template_Server)
            End If

            If objclsValidValueList_Help_Local Is Nothing Then
                blnHelpNeedUpdate = True
            ElseIf objclsValidValueList_Help_Local.SimplySameAs(objclsValidValueList_Help_Server) Then
                blnHelpNeedUpdate = False
            Else
                blnHelpNeedUpdate = objclsValidValueList_Help_Local.SimplyOldererThan(objclsValidValueList_Help_Server)
            End If

            If objclsValidValueList_EpiClass_Local Is Nothing Then
                ' The EltaTix row sets the EpiClass flag.
                blnDllNeedUpdate_EpiClass = True
            ElseIf objclsValidValueList_EpiClass_Local.SimplySameAs(objclsValidValueList_EpiClass_Server) Then
                blnDllNeedUpdate_EpiClass = False
            Else
                blnDllNeedUpdate_EpiClass = objclsValidValueList_EpiClass_Local.SimplyOldererThan(objclsValidValueList_EpiClass_Server)
            End If

            If objclsValidValueList_VT_Local Is Nothing Then
                blnDllNeedUpdate_VT = True
            ElseIf objclsValidValueList_VT_Local.SimplySameAs(objclsValidValueList_VT_Server) Then
                blnDllNeedUpdate_VT = False
            Else
                blnDllNeedUpdate_VT = objclsValidValueList_VT_Local.SimplyOldererThan(objclsValidValueList_VT_Server)
            End If

            If objclsValidValueList_RR_Local Is Nothing Then
                blnDllNeedUpdate_RR = True
            ElseIf objclsValidValueList_RR_Local.SimplySameAs(objclsValidValueList_RR_Server) Then
                blnDllNeedUpdate_RR = False
            Else
                blnDllNeedUpdate_RR = objclsValidValueList_RR_Local.SimplyOldererThan(objclsValidValueList_RR_Server)
            End If

            If objclsValidValueList_TDFL_Local Is Nothing Then
                ' The SensorDataFastLane row sets the TDFL flag.
                blnDllNeedUpdate_TDFL = True
            ElseIf objclsValidValueList_TDFL_Local.SimplySameAs(objclsValidValueList_TDFL_Server) Then
                blnDllNeedUpdate_TDFL = False
            Else
                blnDllNeedUpdate_TDFL = objclsValidValueList_TDFL_Local.SimplyOldererThan(objclsValidValueList_TDFL_Server)
            End If

            If objclsValidValueList_Gigasoft_Local Is Nothing Then
                blnDllNeedUpdate_Gigasoft = True
            ElseIf objclsValidValueList_Gigasoft_Local.SimplySameAs(objclsValidValueList_Gigasoft_Server) Then
                blnDllNeedUpdate_Gigasoft = False
            Else
                blnDllNeedUpdate_Gigasoft = objclsValidValueList_Gigasoft_Local.SimplyOldererThan(objclsValidValueList_Gigasoft_Server)
            End If

            If objclsValidValueList_TalneLio_Local Is Nothing Then
                ' The TalneLio row reports through blnLiveNeedUpdate.
                blnLiveNeedUpdate = True
            ElseIf objclsValidValueList_TalneLio_Local.SimplySameAs(objclsValidValueList_TalneLio_Server) Then
                blnLiveNeedUpdate = False
            Else
                blnLiveNeedUpdate = objclsValidValueList_TalneLio_Local.SimplyOldererThan(objclsValidValueList_TalneLio_Server)
            End If

            If objclsValidValueList_UpdateVersion_Local Is Nothing Then
                ' The UpdateVersion row reports through blnUpdatesNeedUpdate.
                blnUpdatesNeedUpdate = True
            ElseIf objclsValidValueList_UpdateVersion_Local.SimplySameAs(objclsValidValueList_UpdateVersion_Server) Then
                blnUpdatesNeedUpdate = False
            Else
                blnUpdatesNeedUpdate = objclsValidValueList_UpdateVersion_Local.SimplyOldererThan(objclsValidValueList_UpdateVersion_Server)
            End If

            ' True means both files were read and all ten flags were assigned.
            Return True
        Catch objException As Exception
            ' Reached on conversion errors, a missing table, or exceptions from the comparison
            ' methods. Flags assigned before the failure keep their new values.
            MessageBox.Show("XML file comparation failed." & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try
    End Function


End Module
End Namespace
