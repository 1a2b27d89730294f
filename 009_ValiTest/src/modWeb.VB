Option Compare Text
Option Strict Off
Option Explicit On
Imports EltaTix
Imports System.Xml
Imports System.Data.OleDb
Imports System.IO

Module modWeb

	'- This procedure will download files from the URL. --
  Public Function DownloadFromUrl(ByVal strGivenURL As String, ByVal strGivenPath As String) As Boolean

    Try
      Dim objWebClientDownload As New System.Net.WebClient
      objWebClientDownload.DownloadFile(strGivenURL, strGivenPath)

      DownloadFromUrl = True

    Catch excError As System.Exception
      MessageBox.Show("Could not download the file." & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

      DownloadFromUrl = False
    End Try

  End Function

	Public Function CreateEmptyVersionFile() As Boolean
    Dim strTemplateFile As String = g_strApplPath & "\Templates\ValidValueListTemplate.xml"

    Try
      If IO.File.Exists(strTemplateFile) = False Then
        Dim objDownload As New frmDownload
        Dim objDummyItem As New clsDownloadItem

        objDummyItem.SetValuesByLocalPath(strTemplateFile, "")
        objDownload.UserSelectedDownloadItem = objDummyItem
        objDownload.StatusMessage = "The general Valid Value List template (xml file) is missing, please download it from our web site."
        objDownload.UserURL = gValiTestConst.WebUrl_ObviroWebSite
        objDownload.ShowDialog()

        If objDownload.SuccessfullyDone = False Then
          MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)

          Return False
        End If
      End If

      Dim strGivenFile As String = g_strApplPath & "\System\ValiTest.version"
      Dim dsMain As New DataSet
      Dim tblMain As New DataTable
      Dim xmlTxtReader As New XmlTextReader(strTemplateFile)
      xmlTxtReader.XmlResolver = Nothing
      Dim rowFields As DataRow

      'read each xml file 
      dsMain.Clear()
      dsMain.ReadXml(xmlTxtReader)
      tblMain = dsMain.Tables("FieldsValidValueList")

      'close the readers now, we dont need them anymore    
      xmlTxtReader.Close()

      tblMain.Rows.Clear()

      'add the version info of the parser engine to dataset & datatable
      rowFields = tblMain.NewRow
      rowFields.Item("FieldTableName") = "ValiTestVersion"
      rowFields.Item("FieldName") = "ValiTest"
      rowFields.Item("FieldDataFormat") = System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.Major
      rowFields.Item("FieldValidValue") = System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.Minor
      rowFields.Item("FieldDescription") = System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.Build
      rowFields.Item("FieldFlag") = False
      tblMain.Rows.Add(rowFields)

      'add the version info of the template to dataset & datatable
      rowFields = tblMain.NewRow
      rowFields.Item("FieldTableName") = "ValiTestVersion"
      rowFields.Item("FieldName") = "Template"
      rowFields.Item("FieldDataFormat") = "1"
      rowFields.Item("FieldValidValue") = "0"
      rowFields.Item("FieldDescription") = "0"
      rowFields.Item("FieldFlag") = False
      tblMain.Rows.Add(rowFields)

      'add the version info of the help file to dataset & datatable
      rowFields = tblMain.NewRow
      rowFields.Item("FieldTableName") = "ValiTestVersion"
      rowFields.Item("FieldName") = "Help"
      rowFields.Item("FieldDataFormat") = "1"
      rowFields.Item("FieldValidValue") = "0"
      rowFields.Item("FieldDescription") = "0"
      rowFields.Item("FieldFlag") = False
      tblMain.Rows.Add(rowFields)

      'add the version info of the assembly to dataset & datatable
      Dim objAssembly As New clsEltaTixVersion

      rowFields = tblMain.NewRow
      rowFields.Item("FieldTableName") = "ValiTestVersion"
      rowFields.Item("FieldName") = "EltaTix"
      rowFields.Item("FieldDataFormat") = objAssembly.VersionMajor
      rowFields.Item("FieldValidValue") = objAssembly.VersionMinor
      rowFields.Item("FieldDescription") = objAssembly.VersionBuild
      rowFields.Item("FieldFlag") = False
      tblMain.Rows.Add(rowFields)

      'add the version info of the updates pack to dataset & datatable
      rowFields = tblMain.NewRow
      rowFields.Item("FieldTableName") = "ValiTestVersion"
      rowFields.Item("FieldName") = "UpdateVersion"
      rowFields.Item("FieldDataFormat") = "1"
      rowFields.Item("FieldValidValue") = "0"
      rowFields.Item("FieldDescription") = "0"
      rowFields.Item("FieldFlag") = False
      tblMain.Rows.Add(rowFields)

      'write the dataset in the xml format to data store
      dsMain.WriteXml(strGivenFile)

      'Makes this a fresh dataset, so
      'no outstanding changes are pending
      tblMain.AcceptChanges()
      dsMain.AcceptChanges()
      dsMain.Dispose()

      Return True

    Catch excError As System.Exception
      MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

      Return False
    End Try

  End Function

  ' --Compare two version info.--
  Public Function CompareVersionFile(ByRef blnProgramNeedUpdate As Boolean, ByRef blnTemplateNeedUpdate As Boolean, _
      ByRef blnHelpNeedUpdate As Boolean, ByRef blnDllNeedUpdate As Boolean, ByRef blnUpdatesNeedUpdate As Boolean) As Boolean

    Dim strLocalVersion As String = g_strApplPath & "\System\ValiTest.version"
    Dim strWebVersion As String = g_strApplPath & "\System\WebValiTest.version"

    'read each xml file
    Dim dsLocal As New DataSet
    Dim tblLocal As New DataTable

    Dim dsWeb As New DataSet
    Dim tblWeb As New DataTable

    'Define the data variables
    Dim rowLocal, rowWeb As DataRow

    Try
      Dim xmlTxtReaderLocal As New System.Xml.XmlTextReader(strLocalVersion)
      xmlTxtReaderLocal.XmlResolver = Nothing
      Dim xmlTxtReaderWeb As New System.Xml.XmlTextReader(strWebVersion)
      xmlTxtReaderWeb.XmlResolver = Nothing

      'read each xml file 
      dsLocal.Clear()
      dsWeb.Clear()

      dsLocal.ReadXml(xmlTxtReaderLocal)
      tblLocal = dsLocal.Tables("FieldsValidValueList")

      dsWeb.ReadXml(xmlTxtReaderWeb)
      tblWeb = dsWeb.Tables("FieldsValidValueList")

      'close the readers now, we dont need them anymore    
      xmlTxtReaderLocal.Close()
      xmlTxtReaderWeb.Close()

      'get the each table element count
      If tblLocal.Rows.Count = 0 Then
        MessageBox.Show("Local XML file has no value inside.", "Error: Unknown", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Return False
      End If

      If tblWeb.Rows.Count = 0 Then
        MessageBox.Show("Web XML file has no value inside.", "Error: Unknown", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Return False
      End If

      Dim objLocalVtProgram As New clsValidValueList
      Dim objLocalVtTemplate As New clsValidValueList
      Dim objLocalVtHelp As New clsValidValueList
      Dim objLocalVtDll As New clsValidValueList
      Dim objLocalVtUpdates As New clsValidValueList

      Dim objWebVtProgram As New clsValidValueList
      Dim objWebVtTemplate As New clsValidValueList
      Dim objWebVtHelp As New clsValidValueList
      Dim objWebVtDll As New clsValidValueList
      Dim objWebVtUpdates As New clsValidValueList

      For i As Integer = 0 To tblLocal.Rows.Count - 1
        rowLocal = tblLocal.Rows(i)

        If rowLocal.Item("FieldTableName") = "ValiTestVersion" Then
          If rowLocal.Item("FieldName") = "ValiTest" Then
            objLocalVtProgram = New clsValidValueList(rowLocal.Item("FieldTableName").ToString, rowLocal.Item("FieldName").ToString, rowLocal.Item("FieldDataFormat").ToString, _
                rowLocal.Item("FieldValidValue").ToString, rowLocal.Item("FieldDescription").ToString, rowLocal.Item("FieldFlag"))
          End If

          If rowLocal.Item("FieldName") = "Template" Then
            objLocalVtTemplate = New clsValidValueList(rowLocal.Item("FieldTableName").ToString, rowLocal.Item("FieldName").ToString, rowLocal.Item("FieldDataFormat").ToString, _
                rowLocal.Item("FieldValidValue").ToString, rowLocal.Item("FieldDescription").ToString, rowLocal.Item("FieldFlag"))
          End If

          If rowLocal.Item("FieldName") = "Help" Then
            objLocalVtHelp = New clsValidValueList(rowLocal.Item("FieldTableName").ToString, rowLocal.Item("FieldName").ToString, rowLocal.Item("FieldDataFormat").ToString, _
                rowLocal.Item("FieldValidValue").ToString, rowLocal.Item("FieldDescription").ToString, rowLocal.Item("FieldFlag"))
          End If

          If rowLocal.Item("FieldName") = "EltaTix" Then
            objLocalVtDll = New clsValidValueList(rowLocal.Item("FieldTableName").ToString, rowLocal.Item("FieldName").ToString, rowLocal.Item("FieldDataFormat").ToString, _
                rowLocal.Item("FieldValidValue").ToString, rowLocal.Item("FieldDescription").ToString, rowLocal.Item("FieldFlag"))
          End If

          If rowLocal.Item("FieldName") = "UpdateVersion" Then
            objLocalVtUpdates = New clsValidValueList(rowLocal.Item("FieldTableName").ToString, rowLocal.Item("FieldName").ToString, rowLocal.Item("FieldDataFormat").ToString, _
                rowLocal.Item("FieldValidValue").ToString, rowLocal.Item("FieldDescription").ToString, rowLocal.Item("FieldFlag"))
          End If
        End If
      Next

      For i As Integer = 0 To tblWeb.Rows.Count - 1
        rowWeb = tblWeb.Rows(i)

        If rowWeb.Item("FieldTableName") = "ValiTestVersion" Then
          If rowWeb.Item("FieldName") = "ValiTest" Then
            objWebVtProgram = New clsValidValueList(rowWeb.Item("FieldTableName").ToString, rowWeb.Item("FieldName").ToString, rowWeb.Item("FieldDataFormat").ToString, _
                rowWeb.Item("FieldValidValue").ToString, rowWeb.Item("FieldDescription").ToString, rowWeb.Item("FieldFlag"))
          End If

          If rowWeb.Item("FieldName") = "Template" Then
            objWebVtTemplate = New clsValidValueList(rowWeb.Item("FieldTableName").ToString, rowWeb.Item("FieldName").ToString, rowWeb.Item("FieldDataFormat").ToString, _
                rowWeb.Item("FieldValidValue").ToString, rowWeb.Item("FieldDescription").ToString, rowWeb.Item("FieldFlag"))
          End If

          If rowWeb.Item("FieldName") = "Help" Then
            objWebVtHelp = New clsValidValueList(rowWeb.Item("FieldTableName").ToString, rowWeb.Item("FieldName").ToString, rowWeb.Item("FieldDataFormat").ToString, _
                rowWeb.Item("FieldValidValue").ToString, rowWeb.Item("FieldDescription").ToString, rowWeb.Item("FieldFlag"))
          End If

          If rowWeb.Item("FieldName") = "EltaTix" Then
            objWebVtDll = New clsValidValueList(rowWeb.Item("FieldTableName").ToString, rowWeb.Item("FieldName").ToString, rowWeb.Item("FieldDataFormat").ToString, _
                rowWeb.Item("FieldValidValue").ToString, rowWeb.Item("FieldDescription").ToString, rowWeb.Item("FieldFlag"))
          End If

          If rowWeb.Item("FieldName") = "UpdateVersion" Then
            objWebVtUpdates = New clsValidValueList(rowWeb.Item("FieldTableName").ToString, rowWeb.Item("FieldName").ToString, rowWeb.Item("FieldDataFormat").ToString, _
                rowWeb.Item("FieldValidValue").ToString, rowWeb.Item("FieldDescription").ToString, rowWeb.Item("FieldFlag"))
          End If
        End If
      Next

      'Checking......

      'Program
      If objLocalVtProgram Is Nothing Or objWebVtProgram Is Nothing Then
        blnProgramNeedUpdate = True

      Else
        If objLocalVtProgram.SimplySameAs(objWebVtProgram) Then
          blnProgramNeedUpdate = False
        Else
          blnProgramNeedUpdate = objLocalVtProgram.SimplyOldererThan(objWebVtProgram)
        End If
      End If

      'Template
      If objLocalVtTemplate Is Nothing Or objWebVtTemplate Is Nothing Then
        blnTemplateNeedUpdate = True

      Else
        If objLocalVtTemplate.SimplySameAs(objWebVtTemplate) Then
          blnTemplateNeedUpdate = False
        Else
          blnTemplateNeedUpdate = objLocalVtTemplate.SimplyOldererThan(objWebVtTemplate)
        End If
      End If

      'Help
      If objLocalVtHelp Is Nothing Or objWebVtHelp Is Nothing Then
        blnHelpNeedUpdate = True

      Else
        If objLocalVtHelp.SimplySameAs(objWebVtHelp) Then
          blnHelpNeedUpdate = False
        Else
          blnHelpNeedUpdate = objLocalVtHelp.SimplyOldererThan(objWebVtHelp)
        End If
      End If

      'Dll
      If objLocalVtDll Is Nothing Or objWebVtDll Is Nothing Then
        blnDllNeedUpdate = True

      Else
        If objLocalVtDll.SimplySameAs(objWebVtDll) Then
          blnDllNeedUpdate = False
        Else
          blnDllNeedUpdate = objLocalVtDll.SimplyOldererThan(objWebVtDll)
        End If
      End If

      'Updates pack
      If objLocalVtUpdates Is Nothing Or objWebVtUpdates Is Nothing Then
        blnUpdatesNeedUpdate = True

      Else
        If objLocalVtUpdates.SimplySameAs(objWebVtUpdates) Then
          blnUpdatesNeedUpdate = False
        Else
          blnUpdatesNeedUpdate = objLocalVtUpdates.SimplyOldererThan(objWebVtUpdates)
        End If
      End If

      Return True

    Catch excError As System.Exception
      MessageBox.Show("XML file comparation failed." & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

      Return False
    End Try

  End Function

End Module
