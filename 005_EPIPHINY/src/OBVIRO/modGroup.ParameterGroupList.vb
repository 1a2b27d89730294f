' Keeps parameter group lists in step with parameter objects (clsParameter). It can append one
' parameter to an XML group file, export a list of parameters into an Access library built from a
' template, read that library back into a list, test whether a group contains a parameter, and
' render a group file as HTML with an optional alias table. XML files are read and written whole
' through a DataSet. The Access file is reached through the shared g_objConnString, whose
' ConnectionFilePath is retargeted before each connection, so Access calls should not be
' interleaved. In the XML, alternative names and CAS numbers are packed into one string as
' "[-#i]value" items followed by a closing "[-#n]" marker.
Imports System.IO
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports System.Xml
Imports System.Xml.Xsl
Imports EltaTix

Namespace EPIPHINY
Partial Module modGroup
   ''' <summary>
   ''' Checks the inputs, loads the whole group file into a DataSet, and rejects a name that already
   ''' exists, ignoring case. It then encodes the aliases, appends one row and rewrites the file. On
   ''' success it returns True; on any failure it returns False and puts the reason in strReturnMsg.
   ''' </summary>
   Public Function InsertNewParameterToGroupList(ByVal strGivenPath As String, ByVal objGivenNewParameter As clsParameter, ByRef strReturnMsg As String) As Boolean
      'Purpose: add new parameter at end of the group list.

      If strGivenPath Is Nothing OrElse _
         File.Exists(strGivenPath) = False OrElse _
         objGivenNewParameter Is Nothing OrElse _
         Len(objGivenNewParameter.ParameterName) = 0 Then

         ' Reached when the path is Nothing, the file does not exist, the parameter is Nothing or
         ' its name is empty; no file is opened in these cases.
         strReturnMsg = "Invalid input"
         Return False
      End If

      ' Although named as a writer, this is the reader for the group file. It is declared outside
      ' the Try so that the Catch can close it.
      Dim writerXML As XmlTextReader
      Dim dsSource As DataSet
      Dim dtSource As DataTable
      Dim drNew As DataRow
      Dim drRowExaminediNamesAndCasNums As DataRow
      Dim isParameterNew As Boolean
      Dim intExamineRow As Integer
      Dim strNewAltNames As String
      Dim strNewAltCasNums As String
      Dim strParameterName As String


      Try
         writerXML = New XmlTextReader(strGivenPath)
         ' With no resolver, the reader does not fetch external resources, such as a DTD, that the
         ' file refers to.
         writerXML.XmlResolver = Nothing

         dsSource = New DataSet
         dtSource = New DataTable

         dsSource.Clear()
         dsSource.ReadXml(writerXML)
         ' Tables returns Nothing when the file holds no "Parameter" table, and that case is
         ' caught by the check below.
         dtSource = dsSource.Tables("Parameter") 'tableName is Parameter which was defined in schema
         ' The reader is closed before WriteXml later writes to the same path; an open reader
         ' would still hold the file.
         writerXML.Close()

         If dtSource Is Nothing Then
            MessageBox.Show("Format error." & vbNewLine & strGivenPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            strReturnMsg = "Format error"
            Return False
         End If

         ' Both sides are lower-cased, so "Benzene" and "benzene" count as the same name. The loop
         ' runs backwards, but it exits on the first match, so the direction does not change the
         ' result.
         strParameterName = objGivenNewParameter.ParameterName.ToLower
         isParameterNew = True
         For intExamineRow = dtSource.Rows.Count - 1 To 0 Step -1
            drRowExaminediNamesAndCasNums = dtSource.Rows(intExamineRow)

            ' The cell value is late-bound. A row whose ParameterName is DBNull raises an error
            ' here, which the Catch reports as a failure.
            If drRowExaminediNamesAndCasNums("ParameterName").ToLower = strParameterName Then
               isParameterNew = False
               Exit For
            End If
         Next intExamineRow

         If isParameterNew = False Then
            strReturnMsg = "Parameter already exist in group " & strGivenPath
            Return False
         End If

         'populate alternative names and cas numbers
         strNewAltNames = ""
         ' When a total is zero its string stays empty, so a parameter with no aliases stores an
         ' empty AltNames or AltCasNums column.
         strNewAltCasNums = ""
         If objGivenNewParameter.AltNamesTotal > 0 Then
            For intExamineRow = 0 To objGivenNewParameter.AltNamesTotal - 1
               ' Example: AltNames "A" and "B" with AltNamesTotal 2 give "[-#0]A[-#1]B[-#2]". The
               ' number in the closing marker equals the item count.
               strNewAltNames &= "[-#" & intExamineRow & "]" & objGivenNewParameter.AltNames(intExamineRow)     'identify each item by [-#ItemIdentifierNumber]itemnameStringvalue
            Next intExamineRow
            strNewAltNames &= "[-#" & objGivenNewParameter.AltNamesTotal & "]" 'This is a closing item to claim the end of this item-group (starting with [-# and ending with [-#]]) 

         End If

         ' Alternative CAS numbers use the same encoding as the names, with their own total in the
         ' closing marker.
         If objGivenNewParameter.AltCasNumsTotal > 0 Then
            For intExamineRow = 0 To objGivenNewParameter.AltCasNumsTotal - 1
               strNewAltCasNums &= "[-#" & intExamineRow & "]" & objGivenNewParameter.AltCasNums(intExamineRow)     'identify each item by [-#ItemIdentifierNumber]itemnameStringvalue
            Next intExamineRow
            strNewAltCasNums &= "[-#" & objGivenNewParameter.AltCasNumsTotal & "]" 'This is a closing item to claim the end of the item-group (starting with [-# and ending with [-#]]) 
         End If

         ' The new row follows the schema read from the file. Assigning to a column the file does
         ' not define throws, and the Catch then returns False.
         drNew = dtSource.NewRow()
         drNew("ParameterName") = objGivenNewParameter.ParameterName
         drNew("CasNum") = objGivenNewParameter.CasNum.ToString
         drNew("AltNames") = strNewAltNames
         drNew("AltNamesTotal") = objGivenNewParameter.AltNamesTotal
         drNew("AltCasNums") = strNewAltCasNums
         drNew("AltCasNumsTotal") = objGivenNewParameter.AltCasNumsTotal

         drNew("Medium") = objGivenNewParameter.Medium.ToString
         drNew("Unit") = objGivenNewParameter.Unit.ToString
         dtSource.Rows.Add(drNew)

         ' WriteXml rewrites the entire file from the DataSet, so the existing rows and the new
         ' one are all saved. The AcceptChanges calls afterwards only reset row states in memory.
         dsSource.WriteXml(strGivenPath)
         dtSource.AcceptChanges()
         dsSource.AcceptChanges()
         dsSource.Dispose()

         strReturnMsg = "New parameter is added successfully."
         Return True

      Catch ex As Exception
         ' The reader may already have been closed if the error came after the read; otherwise
         ' this releases the file.
         If writerXML IsNot Nothing Then
            writerXML.Close()
         End If
         ' Err.Description and Err.Number carry the details of the exception caught here.
         MessageBox.Show("Error @ [Function_InsertNewParameterToGroupList]" & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
         strReturnMsg = Err.Description
         Return False

      End Try

   End Function

   ''' <summary>
   ''' Ensures the template Library.mdb exists under g_strApplPath\Templates, offering a download
   ''' dialog when it is missing, then copies it to the destination. Returns False if the download
   ''' is not completed or the copy throws.
   ''' </summary>
   Public Function MakeCopyFromLatestTemplate_LibraryMDB(ByVal strGivenDestinationPath As String) As Boolean
      'Purpose: Create a copy of Library.mdb from Template folder

      Try
         Dim strTemplateStationInfo As String = g_strApplPath & "\Templates\Library.mdb"

         If File.Exists(strTemplateStationInfo) = False Then

            MessageBox.Show("Default library.mdb for Parameter Group and Location Group is missing, " & vbCrLf & strTemplateStationInfo & vbCrLf & "will download it.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Dim fmDownload As New frmDownload
            Dim objDownloadItem As New clsDownloadItem
            objDownloadItem.SetValuesByLocalPath(strTemplateStationInfo, "")
            fmDownload.UserSelectedDownloadItem = objDownloadItem
            fmDownload.StatusMessage = "The template to make a standard Parameter or Location Library is missing, please download it from OBVIRO web site."
            fmDownload.UserURL = gObviroConst.WebUrl_ObviroWebSite
            fmDownload.ShowDialog()

            ' Only the dialog's SuccessfullyDone flag is checked. If the file is still absent
            ' afterwards, File.Copy throws and the Catch returns False.
            If fmDownload.SuccessfullyDone = False Then
               MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
               Return False
            End If
         End If

         ' Overwrite is True, so any existing file at the destination is replaced. Each export
         ' therefore starts from an unmodified template.
         IO.File.Copy(strTemplateStationInfo, strGivenDestinationPath, True)
         Return True

      Catch ex As Exception
         MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
         Return False
      End Try

   End Function

   ''' <summary>
   ''' Replaces the target with a fresh template copy, then loads tblParameter and tblAlias. It adds
   ''' one parameter row per list item and one alias row per alternative name or CAS number, and
   ''' inserts everything through command builders. Each list item is used as a clsParameter, and no
   ''' duplicate check is made.
   ''' </summary>
   Public Function ExportParameterToAccessTable(ByVal aGivenArrayList As ArrayList, ByVal strGivenDBPath As String) As Boolean
      'Puepose: Export parameters in an array list to a specified access database "Library.mdb" file.
      Try
         If MakeCopyFromLatestTemplate_LibraryMDB(strGivenDBPath) = False Then
            'No reliable Library.mdb is available
            Return False
         End If

         ' Retargets the shared connection object, so any later user of g_objConnString also sees
         ' this database path.
         g_objConnString.ConnectionFilePath = strGivenDBPath
         Dim strConnString As String = g_objConnString.ConnectionString

         Dim connL As OleDbConnection = New OleDbConnection(strConnString)
         Dim daR As OleDbDataAdapter = New OleDbDataAdapter
         Dim daP As OleDbDataAdapter = New OleDbDataAdapter
         Dim cbldeR As OleDbCommandBuilder = New OleDbCommandBuilder
         Dim cbldeP As OleDbCommandBuilder = New OleDbCommandBuilder
         Dim dsR As DataSet = New DataSet
         Dim dsP As DataSet = New DataSet
         Dim drR As DataRow
         Dim drP As DataRow
         Dim intExamineRow As Integer
         Dim intExamineAltNames As Integer
         Dim objParameter As clsParameter
         Dim strSelectCommandParameter As String
         Dim strSelectCommandAlias As String

         strSelectCommandParameter = "SELECT * FROM tblParameter"
         strSelectCommandAlias = "SELECT * FROM tblAlias"

         'Set the Select statement to load the DataSet.
         daR.SelectCommand = New OleDbCommand(strSelectCommandParameter, connL)
         daP.SelectCommand = New OleDbCommand(strSelectCommandAlias, connL)

         ' The final Update calls use the INSERT commands these builders derive from each SELECT *
         ' query; every row added here is new.
         cbldeR = New OleDbCommandBuilder(daR)
         cbldeP = New OleDbCommandBuilder(daP)

         dsR.Clear()
         dsP.Clear()

         ' Fill opens the closed connection and closes it again, so no explicit Open or Close is
         ' needed.
         daR.Fill(dsR, "Parameter")
         daP.Fill(dsP, "ParameterAlias")

         For intExamineRow = 0 To aGivenArrayList.Count - 1
            ' The ArrayList item is late-bound; an item that is not a clsParameter raises an error
            ' that lands in the Catch.
            objParameter = aGivenArrayList(intExamineRow)
            drR = dsR.Tables("Parameter").NewRow
            drR("ParameterName") = objParameter.ParameterName
            drR("CasNum") = objParameter.CasNum
            ' Example: a parameter with 2 alternative names and 1 alternative CAS number yields
            ' one tblParameter row and three tblAlias rows. Two of them are keyed by the name with
            ' AliasType "Parameter", and one is keyed by CasNum with AliasType "CasNum".
            If objParameter.AltNamesTotal > 0 Then
               For intExamineAltNames = 0 To objParameter.AltNamesTotal - 1
                  drP = dsP.Tables("ParameterAlias").NewRow
                  drP("StandardName") = objParameter.ParameterName
                  drP("OtherName") = objParameter.AltNames(intExamineAltNames)
                  drP("AliasType") = "Parameter"
                  dsP.Tables("ParameterAlias").Rows.Add(drP)
               Next intExamineAltNames
               drR("AltNamesTotal") = objParameter.AltNamesTotal
            Else
               drR("AltNamesTotal") = 0
            End If

            If objParameter.AltCasNumsTotal > 0 Then
               For intExamineAltNames = 0 To objParameter.AltCasNumsTotal - 1
                  drP = dsP.Tables("ParameterAlias").NewRow
                  drP("StandardName") = objParameter.CasNum
                  drP("OtherName") = objParameter.AltCasNums(intExamineAltNames)
                  drP("AliasType") = "CasNum"
                  dsP.Tables("ParameterAlias").Rows.Add(drP)
               Next intExamineAltNames
               drR("AltCasNumsTotal") = objParameter.AltCasNumsTotal
            Else
               drR("AltCasNumsTotal") = 0
            End If
            dsR.Tables("Parameter").Rows.Add(drR)
         Next intExamineRow

         ' Nothing reaches the database until the loop has finished, so an error while building
         ' rows writes nothing. Parameters are saved before aliases; if the alias update fails,
         ' the parameter rows stay written.
         daR.Update(dsR.Tables("Parameter"))
         daP.Update(dsP.Tables("ParameterAlias"))

         Return True

      Catch ex As Exception
         MessageBox.Show("Error @ [Function_ExportToAccessTable]" & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
         Return False

      End Try
   End Function

   ''' <summary>
   ''' Loads tblParameter sorted by name into new clsParameter objects, then attaches the name and
   ''' CAS aliases from tblAlias. The caller must pass an existing list, because Clear is called on
   ''' it. It returns False for an empty table or any error.
   ''' </summary>
   Public Function OpenAccessTableToCreateParameterGroup(ByVal strGivenDBpath As String, ByRef aReturnArrayList As ArrayList) As Boolean
      'Purpose: Open the given access table and display the content on a data grid view
      g_objConnString.ConnectionFilePath = strGivenDBpath
      ' The shared connection path is set before the Try, so it stays retargeted even if loading
      ' fails.
      Dim strConnString As String = g_objConnString.ConnectionString

      Dim connL As OleDbConnection = New OleDbConnection(strConnString)
      Dim cbldeAlias As OleDbCommandBuilder = New OleDbCommandBuilder
      Dim cbldeParameter As OleDbCommandBuilder = New OleDbCommandBuilder
      Dim daAlias As OleDbDataAdapter = New OleDbDataAdapter
      Dim daParameter As OleDbDataAdapter = New OleDbDataAdapter
      Dim dSetDB As DataSet = New DataSet
      Dim dSetA As DataSet = New DataSet
      Dim strSelectCommandAlias As String
      Dim strSelectCommandParameter As String
      Dim strStandardName As String
      Dim strName As String
      Dim drP As DataRow
      Dim intExamine As Integer
      Dim intExamineOther As Integer
      Dim drA As DataRow
      Dim intExamineParameter As Integer
      Dim objParameter As clsParameter

      Try
         strSelectCommandParameter = "SELECT * FROM tblParameter ORDER BY tblParameter.ParameterName"
         daParameter.SelectCommand = New OleDbCommand(strSelectCommandParameter, connL) 'Set the Select statement to load dataset.
         cbldeParameter = New System.Data.OleDb.OleDbCommandBuilder(daParameter)
         dSetDB.Clear()
         daParameter.Fill(dSetDB, "Parameter")
         ' Returning here happens before Clear, so the caller's list keeps its previous contents.
         If dSetDB.Tables("Parameter").Rows.Count = 0 Then
            MessageBox.Show("Could not read needed library item from Access table as the table is empty.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
         End If
         aReturnArrayList.Clear()
         For intExamine = 0 To dSetDB.Tables("Parameter").Rows.Count - 1
            drP = dSetDB.Tables("Parameter").Rows(intExamine)
            ' Rows without a name are skipped. A null CasNum leaves the object's default CAS value
            ' unchanged.
            If drP("ParameterName") Is DBNull.Value Then
               Continue For
            End If

            objParameter = New clsParameter
            objParameter.ParameterName = drP("ParameterName")
            If Not drP("CasNum") Is DBNull.Value Then
               objParameter.CasNum = drP("CasNum")
            End If

            aReturnArrayList.Add(objParameter)
         Next intExamine

         ' Only the two alias types used by parameters are read. Sorting by StandardName lets the
         ' name pass below resume its search rather than restart it.
         strSelectCommandAlias = "SELECT * FROM tblAlias Where (tblAlias.AliasType = 'Parameter' OR tblAlias.AliasType = 'CasNum') ORDER BY tblAlias.StandardName, tblAlias.OtherName "
         daAlias.SelectCommand = New OleDbCommand(strSelectCommandAlias, connL) 'Set the Select statement to load dataset.
         cbldeAlias = New OleDbCommandBuilder(daAlias)
         dSetA.Clear()
         daAlias.Fill(dSetA, "ParameterAlias")

         If dSetA.Tables("ParameterAlias").Rows.Count = 0 Then
            Return True
         End If
         ' The name pass relies on both lists being sorted by name: each search starts at the last
         ' matched index. Example: aliases for "B", "B" and "C" start searching at 0, then at B's
         ' index, then at B's index again. An alias with no match scans to the end and leaves the
         ' index unchanged.
         intExamineParameter = 0
         'Now we have all the parameters populated, let's assign alias to corresponding parameter
         For intExamine = 0 To dSetA.Tables("ParameterAlias").Rows.Count - 1
            drA = dSetA.Tables("ParameterAlias").Rows(intExamine)
            ' The alias type is compared in upper case, so "parameter" and "PARAMETER" both match.
            If drA.Item("AliasType").ToString.ToUpper = "Parameter".ToUpper Then
               ' A null StandardName or OtherName cannot be assigned to a String. That error is
               ' caught here, so only this alias is skipped and the rest continue.
               Try
                  strStandardName = drA("StandardName")
                  strName = drA("OtherName")
                  For intExamineOther = intExamineParameter To aReturnArrayList.Count - 1
                     If strStandardName.ToUpper = aReturnArrayList(intExamineOther).ParameterName.ToString.ToUpper Then
                        intExamineParameter = intExamineOther
                        aReturnArrayList(intExamineOther).AddAliasParameterName(strName)

                        Exit For
                     End If
                  Next intExamineOther
               Catch ex As Exception
                  'do nothing, will skip due to lack of item
               End Try
            End If


         Next intExamine

         ' The list is not ordered by CAS number, so each CAS alias search starts from the first
         ' parameter. The alias goes to the first parameter whose CasNum matches, ignoring case.
         intExamineParameter = 0
         For intExamine = 0 To dSetA.Tables("ParameterAlias").Rows.Count - 1
            drA = dSetA.Tables("ParameterAlias").Rows(intExamine)
            If drA.Item("AliasType").ToString.ToUpper = "CasNum".ToUpper Then
               Try
                  strStandardName = drA("StandardName")
                  strName = drA("OtherName")
                  For intExamineOther = 0 To aReturnArrayList.Count - 1
                     If strStandardName.ToUpper = aReturnArrayList(intExamineOther).CasNum.ToString.ToUpper Then
                        aReturnArrayList(intExamineOther).AddAliasParameterCasNum(strName)
                        Exit For
                     End If
                  Next intExamineOther
               Catch ex As Exception
                  'do nothing, will skip due to lack of item
               End Try
            End If


         Next intExamine

         Return True

      Catch ex As Exception
         MessageBox.Show("Could not import library from Access table" & vbCrLf & Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
         Return False
      End Try


   End Function

   ''' <summary>
   ''' Reads the group file into a list, then tests the given parameter against every entry with
   ''' ParameterPossibleEqualsCheck, passing False. It does not stop at the first match: each
   ''' match's relation text is appended on its own line, and the result is True if any entry
   ''' matched.
   ''' </summary>
   Public Function ParameterGroupContainsParameter(ByVal objGivenGroup As clsGeneralGroup, ByVal objGivenParameter As clsParameter, ByRef strReturnRelation As String) As Boolean
      'Purpose: Examine if the given parameter is in the given parametergroup. 
      '         This function only examine the first level, do not examine its alternative names since giving a parameter name does not give information regarding on whether its 
      '         alternate names are in a group
      'Return: True if the given parameter in the group; otherwaise, return false
      Try
         Dim aParameters As New ArrayList
         If ReadParameterGroupAndPopulateArrayList(objGivenGroup.GroupListPath, aParameters) = False Then
            Return False
         End If

         Dim isParameterInGroup As Boolean = False
         Dim strPossibleEqualsCheck As String = ""
         Dim intExamine As Integer
         ' The relation is cleared only after the group file has been read, so if the read fails
         ' the caller's value is left untouched.
         strReturnRelation = ""
         For intExamine = 0 To aParameters.Count - 1
            strPossibleEqualsCheck = ""
            If objGivenParameter.ParameterPossibleEqualsCheck(aParameters(intExamine), False, strPossibleEqualsCheck) Then
               If Len(strReturnRelation) = 0 Then
                  strReturnRelation = strPossibleEqualsCheck
               Else
                  strReturnRelation &= vbNewLine & strPossibleEqualsCheck
               End If

               isParameterInGroup = True
            End If
         Next intExamine

         Return isParameterInGroup

      Catch ex As Exception
         MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
         Return False
      End Try
   End Function

   ''' <summary>
   ''' Applies an XSLT stylesheet to the group file to write a plain HTML list. If any parameter has
   ''' aliases, it also hand-writes a second HTML file holding an alias table and, optionally, the
   ''' group's settings. Paths of the written files are returned through the ByRef arguments.
   ''' </summary>
   Public Function ConvertParameterGroupXMLtoHTML(ByVal strGivenParameterGroupListPath As String, _
                                                  ByVal strGivenResolverFilePath As String, _
                                                  ByRef strReturnSingleListFilePath As String, _
                                                  ByRef blnReturnwithAlias As Boolean, _
                                                  ByRef strReturnAliasListFilePath As String, _
                                                  Optional ByVal aGivenParameterGroupList As ArrayList = Nothing, _
                                                  Optional ByVal objGivenGroupInfo As clsGeneralGroup = Nothing) As Boolean
      'Purpose: To take an given XML file and convert it into HTML file according to the given style sheet
      'Return: 
      'strReturnSingleListFilePath = full path of HTML file contains a list of parameter names
      'blnReturnwithAlias = true if a list of alias is created
      'strReturnAliasListFilePath = full path of HTML file contains a list of parameter names and their alias
      Dim intExamineParameter As Integer
      Dim bolGroupInfoSet As Boolean
      Dim xslTransform As XslCompiledTransform
      Dim intExamineAltNames As Integer
      Dim strBody As String
      Dim strInfo As String
      Dim strHeader As String
      Dim strFooter As String
      Dim strBeginTable As String
      Dim strEndTable As String
      Dim swrA As StreamWriter

      Try
         xslTransform = New XslCompiledTransform
         ' The default output sits beside the group file with the same base name, so Metals.xml
         ' yields Metals.html.
         If Len(strReturnSingleListFilePath) = 0 Then
            strReturnSingleListFilePath = Path.GetDirectoryName(strGivenParameterGroupListPath) & "\" & Path.GetFileNameWithoutExtension(strGivenParameterGroupListPath) & ".html"
         End If

         If Len(strGivenResolverFilePath) = 0 Then
            ' With no stylesheet given, the bundled Parameter.xslt is used, and the function stops
            ' if CheckAndDownloadLatestTemplate_XSLT reports failure.
            strGivenResolverFilePath = g_strApplPath & "\Templates\Parameter.xslt"
            If CheckAndDownloadLatestTemplate_XSLT(strGivenResolverFilePath) = False Then
               Return False
            End If
         End If

         xslTransform.Load(strGivenResolverFilePath)
         ' The HTML list is written at this point, before the alias work below, so it remains even
         ' if a later step fails.
         xslTransform.Transform(strGivenParameterGroupListPath, strReturnSingleListFilePath)

         blnReturnwithAlias = False
         ' The group is read from the file only when the caller has not already supplied the
         ' parsed list.
         If aGivenParameterGroupList Is Nothing Then
            If ReadParameterGroupAndPopulateArrayList(strGivenParameterGroupListPath, aGivenParameterGroupList) = False Then
               blnReturnwithAlias = False
               Return False
            End If
         End If

         bolGroupInfoSet = True
         If objGivenGroupInfo Is Nothing Then
            bolGroupInfoSet = False
         End If

         'To determine if we need to generate alias view, 
         For intExamineParameter = 0 To aGivenParameterGroupList.Count - 1
            ' One parameter with any alternative name or CAS number is enough to produce the alias
            ' view; the scan stops at the first one found.
            If aGivenParameterGroupList(intExamineParameter).AltNamesTotal > 0 OrElse _
               aGivenParameterGroupList(intExamineParameter).AltCasNumsTotal > 0 Then
               blnReturnwithAlias = True
               Exit For
            End If
         Next intExamineParameter

         If blnReturnwithAlias Then
            ' The alias file name is always derived from the group file path, not from
            ' strReturnSingleListFilePath, as in Metals_alias.html.
            strReturnAliasListFilePath = Path.GetDirectoryName(strGivenParameterGroupListPath) & "\" & Path.GetFileNameWithoutExtension(strGivenParameterGroupListPath) & "_alias.html"
            strHeader = MakeHtmlFileHeader("Parameter Alias Table View")
            strFooter = MakeHtmlFileFooter()
            strBeginTable = "    <TABLE Border='1' RULES='ALL' FRAME='BOX'>" & vbNewLine & _
                            "      <TR>" & vbNewLine & _
                            "        <THEAD>" & vbNewLine & _
                            "          <TH>Standard Name</TH>" & vbNewLine & _
                            "          <TH>Other Name</TH>" & vbNewLine & _
                            "          <TH>Alias Type</TH>" & vbNewLine & _
                            "        </THEAD>" & vbNewLine & _
                            "      </TR>"
            strEndTable = "</TABLE>"


            strBody = ""
            strInfo = ""

            ' All name aliases are written first, then all CAS aliases. Example: P1 with names a
            ' and b, and P2 with CAS alias c, give the rows a, b, c in that order.
            For intExamineParameter = 0 To aGivenParameterGroupList.Count - 1
               If aGivenParameterGroupList(intExamineParameter).AltNamesTotal > 0 Then
                  For intExamineAltNames = 0 To aGivenParameterGroupList(intExamineParameter).AltNamesTotal - 1
                     strBody &= vbNewLine & _
                                "<TR><TD>" & aGivenParameterGroupList(intExamineParameter).ParameterName.ToString & _
                                "</TD><TD>" & aGivenParameterGroupList(intExamineParameter).AltNames(intExamineAltNames).ToString & _
                                "</TD><TD>Parameter</TD></TR>"
                  Next intExamineAltNames
               End If
            Next intExamineParameter


            For intExamineParameter = 0 To aGivenParameterGroupList.Count - 1
               If aGivenParameterGroupList(intExamineParameter).AltCasNumsTotal > 0 Then
                  For intExamineAltNames = 0 To aGivenParameterGroupList(intExamineParameter).AltCasNumsTotal - 1

                     strBody &= vbNewLine & _
                                "<TR><TD>" & aGivenParameterGroupList(intExamineParameter).CasNum.ToString & _
                                "</TD><TD>" & aGivenParameterGroupList(intExamineParameter).AltCasNums(intExamineAltNames).ToString & _
                                "</TD><TD>CasNum</TD></TR>"
                  Next intExamineAltNames
               End If
            Next intExamineParameter

            ' Any previous alias file is removed before a new one is created at the same path.
            If File.Exists(strReturnAliasListFilePath) Then
               File.Delete(strReturnAliasListFilePath)
            End If

            swrA = File.CreateText(strReturnAliasListFilePath)
            swrA.WriteLine(strHeader)
            swrA.WriteLine(strBeginTable)
            swrA.WriteLine(strBody)
            swrA.WriteLine(strEndTable)

            ' The group settings block is written after the table and before the footer, only when
            ' group information was passed in.
            If bolGroupInfoSet Then
               strInfo = " <p>&nbsp;</p>" & vbNewLine & _
                         "    <p>" & vbNewLine & _
                         "Parameter Group File: " & objGivenGroupInfo.GroupListPath & "<br />" & vbNewLine & _
                         "Original Dataset Path: " & objGivenGroupInfo.DataSetPath & "<br />" & vbNewLine & _
                         "Group As Library: " & objGivenGroupInfo.GroupListAsLibrary.ToString & "<br />" & vbNewLine & _
                         "Group As Default: " & objGivenGroupInfo.GroupListAsDefault.ToString & "<br />" & vbNewLine & _
                         "Group As Shared: " & objGivenGroupInfo.GroupListAsShared.ToString & "<br />" & vbNewLine & _
                         "Group As Calibrated: " & objGivenGroupInfo.GroupListCalibrated.ToString & "<br />" & vbNewLine & _
                         " <p>&nbsp;</p>"
               swrA.WriteLine(strInfo)
            End If
            swrA.WriteLine(strFooter)

            swrA.Close()

         End If

         Return True

      Catch ex As Exception
         MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
         Return False
      End Try
   End Function

End Module
End Namespace
