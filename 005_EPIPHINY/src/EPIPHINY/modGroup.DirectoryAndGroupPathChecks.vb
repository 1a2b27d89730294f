' Rewrites folder paths stored in XML meta files after a folder moves, works out the default "all
' group" file name and path for a database, makes sure a single group file is listed in its meta
' file, and builds the HTML header and footer strings. Both meta-rewrite functions follow the same
' path: create the meta file from a template if it is missing, load it into a DataSet through an
' XmlTextReader, pick one table by name, edit its rows in place, then write the DataSet back over
' the same file. Failures inside each Try are reported in a message box and returned as False
' rather than thrown, so callers branch on the Boolean result.
Imports System.Data.OleDb
Imports System.Data.SqlClient

Imports System.Xml
Imports System.IO

Imports EltaTix

Namespace EPIPHINY
Partial Module modGroup


    ''' <summary>
    ''' The table is chosen by strGivenMetaType, and for each row both GroupListPath and DataSetPath
    ''' have every case-sensitive occurrence of strOldFolder replaced by strNewFolder. The new value
    ''' is kept only if a file exists there, otherwise the row keeps its old path. Example:
    ''' "C:\Old\g.xml" with "C:\Old" → "D:\New" stores "D:\New\g.xml" only when that file exists.
    ''' </summary>
    Public Function MetaGeneralGroupTemplateDirectoryChangeCheck(ByVal strGivenMetaType As String, ByVal strGivenDestinationPath As String, ByVal strOldFolder As String, ByVal strNewFolder As String) As Boolean
        Dim objLimitsMetaDataTable As DataTable
        Dim objRow As DataRow
        Dim objDs As DataSet
        Dim objReader As XmlTextReader = Nothing
        Dim m_strGroupListFilePath As String
        Dim m_strDataSetFilePath As String

        ' The meta type is checked before any file work, and the message shows the destination
        ' path rather than the empty type.
        If strGivenMetaType Is Nothing OrElse Len(strGivenMetaType) = 0 Then
            MessageBox.Show("Input error." & vbCrLf & strGivenDestinationPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        ' A missing meta file is first created from the latest template, and if that copy fails
        ' the function returns False without reading anything.
        If Not System.IO.File.Exists(strGivenDestinationPath) Then
            If Not MakeCopyFromLatestTemplate_LocationGroupMeta(strGivenDestinationPath) Then
                Return False
            End If
        End If

        objDs = New DataSet()
        objLimitsMetaDataTable = New DataTable()

        Try
            objReader = New XmlTextReader(strGivenDestinationPath)

            objDs.Clear()
            ' ReadXml builds its tables from the file's content, so the table named by
            ' strGivenMetaType exists only if the file contains elements of that name.
            objDs.ReadXml(objReader)
            objLimitsMetaDataTable = objDs.Tables(strGivenMetaType)

            ' The reader must release the file before WriteXml overwrites the same path below; the
            ' Finally block closes it again, which is harmless.
            objReader.Close()

            ' Tables(name) returns Nothing for an unknown name, which is treated as a malformed
            ' file.
            If objLimitsMetaDataTable Is Nothing Then
                MessageBox.Show("Format error." & vbCrLf & strGivenDestinationPath, "System error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            For i As Integer = 0 To objLimitsMetaDataTable.Rows.Count - 1
                objRow = objLimitsMetaDataTable.Rows(i)

                ' Indexing a column that the table lacks throws, which lands in the Catch and
                ' returns False.
                If objRow("GroupListPath") IsNot DBNull.Value Then
                    ' Len returns an Integer that is converted to Boolean here, so any non-zero
                    ' length counts as True and an empty string is skipped.
                    If Len(objRow("GroupListPath").ToString) Then
                        m_strGroupListFilePath = objRow("GroupListPath").ToString
                        ' An empty strOldFolder makes Replace throw, which also ends in the Catch
                        ' with False.
                        m_strGroupListFilePath = m_strGroupListFilePath.Replace(strOldFolder, strNewFolder)
                        If System.IO.File.Exists(m_strGroupListFilePath) Then
                            objRow("GroupListPath") = m_strGroupListFilePath
                        End If
                    End If
                End If

                If objRow("DataSetPath") IsNot DBNull.Value Then
                    If Len(objRow("DataSetPath").ToString) Then
                        m_strDataSetFilePath = objRow("DataSetPath").ToString
                        m_strDataSetFilePath = m_strDataSetFilePath.Replace(strOldFolder, strNewFolder)
                        If System.IO.File.Exists(m_strDataSetFilePath) Then
                            objRow("DataSetPath") = m_strDataSetFilePath
                        End If
                    End If
                End If
            Next

            ' The file is rewritten even when no row changed, and without an inline schema, unlike
            ' the limits meta write.
            objDs.WriteXml(strGivenDestinationPath)

            objLimitsMetaDataTable.Dispose()

            objDs.Dispose()

            Return True
        Catch ex As Exception
            MessageBox.Show("Error @ [FUNCTION_MetaGeneralGroupTemplateDirectoryChangeCheck]" & vbCrLf & Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        Finally
            If objReader IsNot Nothing Then objReader.Close()
        End Try
    End Function

    ''' <summary>
    ''' Works on the fixed "LimitsMeta" table and, unlike the group version, stores the replaced
    ''' LimitsFilePath without checking that the file exists.
    ''' </summary>
    Public Function MetaLimitsTemplateDirectoryChangeCheck(ByVal strGivenDestinationPath As String, ByVal strOldFolder As String, ByVal strNewFolder As String) As Boolean
        Dim objMetaDataTable As DataTable
        Dim objRow As DataRow
        Dim objDs As DataSet
        Dim objReader As XmlTextReader = Nothing
        Dim m_strLimitsFileName As String
        Dim m_strLimitsFilePath As String

        If Not System.IO.File.Exists(strGivenDestinationPath) Then
            If Not MakeCopyFromTemplate_LimitsMeta(strGivenDestinationPath) Then
                Return False
            End If
        End If

        objDs = New DataSet()
        objMetaDataTable = New DataTable()

        Try
            objReader = New XmlTextReader(strGivenDestinationPath)

            objDs.Clear()
            objDs.ReadXml(objReader)
            objMetaDataTable = objDs.Tables("LimitsMeta")

            objReader.Close()

            If objMetaDataTable Is Nothing Then
                MessageBox.Show("Format error." & vbCrLf & strGivenDestinationPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            For i As Integer = 0 To objMetaDataTable.Rows.Count - 1
                objRow = objMetaDataTable.Rows(i)

                ' ToString turns DBNull into an empty string, so null columns count as empty here.
                m_strLimitsFileName = objRow("LimitsFileName").ToString
                m_strLimitsFilePath = objRow("LimitsFilePath").ToString
                m_strLimitsFilePath = m_strLimitsFilePath.Replace(strOldFolder, strNewFolder)

                ' A row is skipped only when both name and path are empty; for example, name
                ' "a.lim" with an empty path is still written back, unchanged.
                If Len(m_strLimitsFileName) = 0 And Len(m_strLimitsFilePath) = 0 Then
                    Continue For
                End If

                objRow("LimitsFilePath") = m_strLimitsFilePath
            Next

            ' WriteSchema puts the inferred schema into the file, so column types survive the next
            ' read.
            objDs.WriteXml(strGivenDestinationPath, System.Data.XmlWriteMode.WriteSchema)

            objMetaDataTable.Dispose()

            objDs.Dispose()

            Return True
        Catch ex As Exception
            MessageBox.Show("Error @ [FUNCTION_MetaLimitsTemplateDirectoryChangeCheck]" & vbCrLf & Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        Finally
            If objReader IsNot Nothing Then objReader.Close()
        End Try
    End Function

    ''' <summary>
    ''' Only the active form's direct controls are disabled; controls inside a container follow
    ''' their disabled parent. Form.ActiveForm is Nothing when no form of the application is active,
    ''' so the caller must make sure one is.
    ''' </summary>
    Public Sub DisableActiveFormControls()
        Dim frm As Form = Form.ActiveForm
        Dim ctl As Control

        For i As Integer = 0 To frm.Controls.Count - 1
            ctl = frm.Controls(i)
            ctl.Enabled = False
        Next
    End Sub

    ''' <summary>
    ''' Both ByRef outputs are cleared first, so every False return leaves them empty. For Access,
    ''' the name is the prefix plus the database file name, with "_" added unless the file name
    ''' already begins with one, and the path is an .xml file beside the database. Example:
    ''' "C:\Data\VST.mdb" as a parameter group gives "_AllParameter_VST" and
    ''' "C:\Data\VST_AllParameter.xml".
    ''' </summary>
    Public Function GetDefaultAllGroupPath(ByVal strGivenDBPath As String, ByVal intGivenDbTypeIndex As Integer, ByVal blnGivenGroupAsParameter As Boolean, ByRef strReturnPath As String, ByRef strReturnName As String) As Boolean
        Try
            strReturnPath = ""
            strReturnName = ""

            'Name: smaple "_AllParameterVST" or "_AllParameterEpiphinySQL"
            Dim strName1 As String
            If blnGivenGroupAsParameter = True Then
                strName1 = "_AllParameter"
            Else
                strName1 = "_AllLocation"
            End If

            Dim strNameWithNoFileExtension As String = ""

            If intGivenDbTypeIndex = meDatabaseType.AccessDB Then
                If Not System.IO.File.Exists(strGivenDBPath) Then
                    MessageBox.Show("Access database path is invalid: " & vbCrLf & strGivenDBPath, g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                Else
                    If Mid$(System.IO.Path.GetFileNameWithoutExtension(strGivenDBPath), 1, 1) = "_" Then
                        strReturnName = strName1 & System.IO.Path.GetFileNameWithoutExtension(strGivenDBPath)
                    Else
                        strReturnName = strName1 & "_" & System.IO.Path.GetFileNameWithoutExtension(strGivenDBPath)
                    End If

                    strNameWithNoFileExtension = System.IO.Path.GetFileNameWithoutExtension(strGivenDBPath) & strName1
                    strReturnPath = System.IO.Path.GetDirectoryName(strGivenDBPath) & "\" & strNameWithNoFileExtension & ".xml"

                    Return True
                End If
            ElseIf intGivenDbTypeIndex >= meDatabaseType.SqlServerDB Then
                ' The symbol is the text before the first "@": "EpiphinySQL@srv" gives
                ' "EpiphinySQL". With no "@", InStr returns 0 and Mid$ gets a length of -1, which
                ' throws and returns False.
                Dim strDBSymbolName As String = Mid$(strGivenDBPath, 1, InStr(strGivenDBPath, "@") - 1)

                If Mid$(strDBSymbolName, 1, 1) = "_" Then
                    strReturnName = strName1 & strDBSymbolName
                Else
                    strReturnName = strName1 & "_" & strDBSymbolName
                End If

                ' The whole given string, "@" part included, names the subfolder under the meta
                ' dataset directory.
                Dim strLocalGroupFolder As String = modSystem.MyProject.DirectoryOfMetaDataset & "\" & strGivenDBPath

                strReturnPath = strLocalGroupFolder & "\" & strDBSymbolName & strName1 & ".xml"

                Return True

            Else
                ' Index values below AccessDB, and those between AccessDB and SqlServerDB, return
                ' False with no message.
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show("Error in [FUNCTION_GetDefaultAllGroupPath]" & vbCrLf & Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Makes sure strGivenSingleGroupFilePath is registered in the meta file strGivenMetaGroupFile.
    ''' If the group file is missing it is auto-created instead. If the path is already listed it
    ''' returns True. Otherwise it reads the group's details from the file, appends them to the
    ''' loaded list and saves the list.
    ''' </summary>
    Public Function SelfCheckAllGroupPath(ByVal intGivenDbTypeIndex As Integer, ByVal blnGivenGroupAsParameter As Boolean, ByVal strGivenSingleGroupFilePath As String, ByVal strGivenMetaGroupFile As String) As Boolean
        Dim objReturnGeneralGroupMeta As ArrayList
        Dim isNewGroupAdded As Boolean
        Dim objGroupMeta As EltaTix.clsGeneralGroup

        Try
            ' An empty path returns False without any message.
            If strGivenSingleGroupFilePath Is Nothing OrElse Len(strGivenSingleGroupFilePath) = 0 Then
                Return False
            End If

            If Not System.IO.File.Exists(strGivenSingleGroupFilePath) Then
                If blnGivenGroupAsParameter Then
                    ' The branch follows the project's current database type, not
                    ' intGivenDbTypeIndex. Its result is returned at once, so a newly created
                    ' group is never registered below. Any other index falls through to reading
                    ' the meta file.
                    If modSystem.MyProject.ProjectCurrentSelectedDBTypeIndex = meDatabaseType.AccessDB Then
                        Return AutoCreateParameterGroupFromTDataInAccess(modSystem.MyProject.ProjectCurrentSelectedDB, True, modSystem.MyProject.MetaParameterTemplate)
                    ElseIf modSystem.MyProject.ProjectCurrentSelectedDBTypeIndex = meDatabaseType.SqlServerDB Then
                        Return AutoCreateParameterGroupFromTDataInSql(modSystem.MyProject.ProjectCurrentSelectedSqlDB, True, modSystem.MyProject.MetaParameterTemplate)
                    ElseIf modSystem.MyProject.ProjectCurrentSelectedDBTypeIndex = meDatabaseType.MySqlDB Then
                        Return AutoCreateParameterGroupFromTDataInMySQL(modSystem.MyProject.ProjectCurrentSelectedSqlDB, True, modSystem.MyProject.MetaParameterTemplate)
                    End If
                Else
                    If modSystem.MyProject.ProjectCurrentSelectedDBTypeIndex = meDatabaseType.AccessDB Then
                        Return AutoCreateLocationGroupFromTDataInAccess(modSystem.MyProject.ProjectCurrentSelectedDB, False, modSystem.MyProject.MetaLocationTemplate)
                    ElseIf modSystem.MyProject.ProjectCurrentSelectedDBTypeIndex = meDatabaseType.SqlServerDB Then
                        Return AutoCreateLocationGroupFromTDataInSql(modSystem.MyProject.ProjectCurrentSelectedSqlDB, False, modSystem.MyProject.MetaLocationTemplate)
                    ElseIf modSystem.MyProject.ProjectCurrentSelectedDBTypeIndex = meDatabaseType.MySqlDB Then
                        Return AutoCreateLocationGroupFromTDataInMySQL(modSystem.MyProject.ProjectCurrentSelectedSqlDB, False, modSystem.MyProject.MetaLocationTemplate)
                    End If
                End If
            End If

            objReturnGeneralGroupMeta = New ArrayList

            If blnGivenGroupAsParameter Then
                'Read parameter group meta
                If Not ReadGeneralGroupMetaTemplate("ParameterListMeta", strGivenMetaGroupFile, objReturnGeneralGroupMeta, False, False, False) Then
                    Return False
                End If
            Else
                'Read location group meta
                If Not ReadGeneralGroupMetaTemplate("LocationListMeta", strGivenMetaGroupFile, objReturnGeneralGroupMeta, False, False, False) Then
                    Return False
                End If
            End If

            isNewGroupAdded = False

            For i As Integer = 0 To objReturnGeneralGroupMeta.Count - 1
                ' Paths are compared case-insensitively, so "C:\G.xml" matches "c:\g.xml". The
                ' element is accessed late-bound, so each item in the ArrayList must expose
                ' GroupListPath.
                If objReturnGeneralGroupMeta(i).GroupListPath.ToLower = strGivenSingleGroupFilePath.ToLower Then
                    isNewGroupAdded = True

                    Return True

                End If
            Next

            If isNewGroupAdded = False Then
                objGroupMeta = New EltaTix.clsGeneralGroup

                'Read associated info from the single group file
                If Not ReadAssociatedInfoFromAnySingleGroupFile(strGivenSingleGroupFilePath, objGroupMeta) Then
                    Return False
                End If
                'Create new item into objReturnGeneralGroupMeta
                objReturnGeneralGroupMeta.Add(objGroupMeta)

                'Save meta
                If blnGivenGroupAsParameter Then
                    If Not SaveGeneralGroupMeta("ParameterListMeta", objReturnGeneralGroupMeta, strGivenMetaGroupFile) Then
                        Return False
                    End If
                Else
                    If Not SaveGeneralGroupMeta("LocationListMeta", objReturnGeneralGroupMeta, strGivenMetaGroupFile) Then
                        Return False
                    End If
                End If
            End If

            Return True
        Catch ex As Exception
            MessageBox.Show("Error in [FUNCTION_SelfCheckAllGroupPath]" & vbCrLf & Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' strGivenTITLE is inserted as-is, without HTML encoding. The result leaves BODY open with no
    ''' trailing line break, so body content and MakeHtmlFileFooter are appended after it.
    ''' </summary>
    Public Function MakeHtmlFileHeader(ByVal strGivenTITLE As String) As String
        Dim tmpStr As String

        Try
            tmpStr = "<HTML>" & vbCrLf & _
                        " <head>" & vbCrLf & _
                        " <META http-equiv=""Content-Type"" content=""text/html; charset=utf-8"">" & vbCrLf & _
                        " <TITLE>" & strGivenTITLE & "</TITLE>" & vbCrLf & _
                        " </head>" & vbCrLf & _
                        "  <BODY>"

            Return tmpStr

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Closes the BODY and HTML elements opened by MakeHtmlFileHeader, so the two are used as a
    ''' pair around the body text.
    ''' </summary>
    Public Function MakeHtmlFileFooter() As String
        Dim tmpStr As String

        Try
            tmpStr = "  </BODY>" & vbCrLf & _
                        "</HTML>"

            Return tmpStr

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return ""
        End Try
    End Function

End Module
End Namespace
