Option Explicit On
Imports EltaTix
Imports System.Data
Imports System.IO
Imports System.Xml
Namespace EPIPHINY
Partial Module modGroup
    '''<summary>
    '''This method will take the given parameter info arraylist and store into the given path
    '''</summary>
    '''<param name="aGivenArrayListSavedParameterInfo">A given arraylist of cls parameters got from the database</param>
    '''<param name="blnUsingEmptyTemplate">Indicate the originated template: Empty template or Non-Empty tempalte. When using empty template, 
    '''no path check is required, just copy. 
    ''' </param>
    '''<param name="strGivenDestinationPath">Given the path of the file to store the parameters in the arraylist</param>
    '''<param name="objGivenGroup">Given the group, to be set the parent of this new parameter group</param>
    '''<param name="blnGivenCollectionCanBeEmpty">Allow an empty collection; an empty parameter is added in that case</param>
    '''<returns>True-file stored successfully; False-file not stored (some error occured)</returns>
    '''<remarks></remarks>
    Public Function SaveParameterGroupSingle(ByVal aGivenArrayListSavedParameterInfo As ArrayList, ByVal blnUsingEmptyTemplate As Boolean, ByVal strGivenDestinationPath As String, ByVal objGivenGroup As EltaTix.clsGeneralGroup, Optional ByVal blnGivenCollectionCanBeEmpty As Boolean = False) As Boolean
        ' The template copy supplies the Parameter table and its columns. An existing file is
        ' reused only for that structure, because its rows are cleared in step 4. If those columns
        ' are missing, the Item assignments throw and the save returns False.
        If blnUsingEmptyTemplate = True Or File.Exists(strGivenDestinationPath) = False Then
            'Make a copy from parameter template
            'STEP 1: GENERATE EMPTY GROUP TEMPLATE (XML DOCUMENT) BY MAKING
            'A COPY FROM THE TEMPLATE GROUP
            If MakeCopyFromTemplate_ParameterGroupSingle(strGivenDestinationPath) = False Then
                'If a copy cannot be made from template, return false meaning the save is unsuccessful
                Return False
            End If
        End If

        ' The template copy above has already been made, so a rejected empty list can still leave
        ' a fresh template file at the destination.
        If aGivenArrayListSavedParameterInfo.Count = 0 Then
            'This is an empty parameter group (usually there would be only one empty parameter objcect inside)
            MessageBox.Show("Parameter Group is empty." & Chr(13) & Chr(10) & Chr(13) & Chr(10) & strGivenDestinationPath, modSystem.g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' This follows the same rule as the remove path: the blank parameter keeps one row in
            ' the file. It is added to the caller's own ArrayList, so the caller sees the extra
            ' item. The message above is shown in both branches.
            If blnGivenCollectionCanBeEmpty = True Then
                Dim objParameterToAdd As New clsParameter
                aGivenArrayListSavedParameterInfo.Add(objParameterToAdd)
            Else
                Return False
            End If
        End If


        Dim objXMLTextReader As New XmlTextReader(strGivenDestinationPath)
        ' Stops the reader from resolving external DTDs or entities named in the file.
        objXMLTextReader.XmlResolver = Nothing
        Dim dsParameter As New DataSet()
        Dim drRowParameter As DataRow
        Dim dtParameterTable As New DataTable()
        Dim iArrayListParamterInfoTotal As Integer
        Dim i As Integer
        Dim blnValue As Boolean

        Try
            'STEP 2: SECOND LOAD THE GENERATED XML DOCUMENT INTO DATASET
            dsParameter.Clear()
            dsParameter.ReadXml(objXMLTextReader)
            dtParameterTable = dsParameter.Tables("Parameter")
            ' The reader must be closed before WriteXml rewrites the same path.
            objXMLTextReader.Close()

            'STEP 3: CHECK THE LOADED PARAMTER GROUP(COULD HAVE BEEN ALTERED) TO MAKE SURE IT HAS THE CORRECT FORMAT
            If dtParameterTable Is Nothing Then
                MessageBox.Show("Format error." & Chr(13) & Chr(10) & strGivenDestinationPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            'STEP 4: FILL IN DATA FROM ARRAYLISTPARAMETERINFO INTO THE LOADED EMPTY GROUP (XML FILE -->DATASET--> DATATABLE (IN DATASET))
            dtParameterTable.Rows.Clear()
            For iArrayListParamterInfoTotal = 0 To aGivenArrayListSavedParameterInfo.Count - 1
                drRowParameter = dtParameterTable.NewRow
                ' Items are accessed late bound. Each must expose ParameterName, AltNames,
                ' AltCasNums, their totals, CasNum, Medium and Unit. A Nothing value or a missing
                ' member throws, and the save returns False.
                drRowParameter.Item("ParameterName") = aGivenArrayListSavedParameterInfo.Item(iArrayListParamterInfoTotal).ParameterName.ToString

                'Save the parameter info into the parameter xml file (template type)
                'Get the alternate names and cas numbers
                Const PARA_SEP As String = "]"
                Const ALT_NAME_SEP As String = "[-#"
                Dim strParameterAltName As String = ""
                Dim strParameterAltCasNum As String = ""
                ' i is reused below for the alternate CAS numbers. Indexing past the entries in
                ' AltNames throws, so the total must not exceed them.
                i = aGivenArrayListSavedParameterInfo.Item(iArrayListParamterInfoTotal).AltNamesTotal
                If i > 0 Then
                    Dim j As Integer
                    For j = 0 To i - 1
                        ' Each alternate name is written after its index marker. Names Benzol and
                        ' Phene give "[-#0]Benzol[-#1]Phene[-#2]" with AltNamesTotal 2. The reader
                        ' depends on this exact layout, so it must stay the same as in
                        ' UpdateParameterInList and ReadParameterGroupAndPopulateArrayList.
                        strParameterAltName = strParameterAltName & ALT_NAME_SEP & j & PARA_SEP & aGivenArrayListSavedParameterInfo.Item(iArrayListParamterInfoTotal).AltNames(j)
                    Next j
                    ' This closing marker carries the count. Without it the reader finds no end
                    ' for the last entry.
                    strParameterAltName = strParameterAltName & "[-#" & i & "]"
                End If
                drRowParameter.Item("AltNames") = strParameterAltName
                drRowParameter.Item("AltNamesTotal") = i

                i = aGivenArrayListSavedParameterInfo.Item(iArrayListParamterInfoTotal).AltCasNumsTotal
                If i > 0 Then
                    Dim j As Integer
                    For j = 0 To i - 1
                        strParameterAltCasNum = strParameterAltCasNum & ALT_NAME_SEP & j & PARA_SEP & aGivenArrayListSavedParameterInfo.Item(iArrayListParamterInfoTotal).AltCasNums(j)
                    Next j
                    strParameterAltCasNum = strParameterAltCasNum & "[-#" & i & "]"
                End If
                drRowParameter.Item("AltCasNums") = strParameterAltCasNum
                drRowParameter.Item("AltCasNumsTotal") = i
                drRowParameter.Item("CasNum") = aGivenArrayListSavedParameterInfo.Item(iArrayListParamterInfoTotal).CasNum.ToString
                drRowParameter.Item("Medium") = aGivenArrayListSavedParameterInfo.Item(iArrayListParamterInfoTotal).Medium.ToString
                drRowParameter.Item("Unit") = aGivenArrayListSavedParameterInfo.Item(iArrayListParamterInfoTotal).Unit.ToString
                dtParameterTable.Rows.Add(drRowParameter)
            Next iArrayListParamterInfoTotal


            'Save the parameter group into xml template file (single parameter file),
            'thus explicit accept data is required
            'STEP 6: SAVE DATASET INTO XML TEMPLATE FILE
            dsParameter.WriteXml(strGivenDestinationPath)
            dtParameterTable.AcceptChanges()
            dsParameter.AcceptChanges()
            dsParameter.Dispose()
            ' The file is already written at this point. False from here means the parameters were
            ' saved but the associated info was not.
            blnValue = SetAssociatedInfoToAnySingleGroupFile(strGivenDestinationPath, MyProject.ProjectCurrentSelectedDB, objGivenGroup)
        Catch ex As Exception
            objXMLTextReader.Close()
            MessageBox.Show("Error @ [Function_SaveParameterGroupSingle]" & Chr(13) & Chr(10) & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            GC.Collect()
            Return False
        End Try

        Return blnValue
    End Function
    '''<summary>
    '''Get all parameter info from the given template and return the arraylist containing all parameters' info
    '''</summary>
    '''<param name="strGivenTemplatePath">Given template file path</param>
    '''<param name="aReturnArrayList">Return an arraylist containing all parameter info from the template file</param>
    '''<returns>True-data belongs to the parameter are retrieved and added into arraylist successfully; False-error occured; user cancel.</returns>
    '''<remarks></remarks>
    Public Function ReadParameterGroupAndPopulateArrayList(ByVal strGivenTemplatePath As String, ByRef aReturnArrayList As ArrayList) As Boolean
        ' Both checks show a message and return False without touching aReturnArrayList.
        If strGivenTemplatePath Is Nothing OrElse Len(strGivenTemplatePath) = 0 Then
            MessageBox.Show("Invalid template file path", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        ElseIf File.Exists(strGivenTemplatePath) = False Then
            MessageBox.Show("File does not exist: " & Chr(13) & Chr(10) & strGivenTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        Dim dsParameter As New DataSet()
        Dim drRowParameter As DataRow
        Dim dtParameterTable As New DataTable()
        Dim iTotalCasAltName As Integer
        Dim i As Integer 'Index
        Dim j As Integer 'Index
        Dim strAltNames As String = ""
        Dim strAltCasNums As String = ""
        Const ALT_NAME_SEP_START As String = "[-#"
        Const ALT_NAME_SEP_END As String = "]"
        Dim strValueStart As String = ""
        Dim strValueEnd As String = ""
        Dim objParameterLoad As clsParameter
        Dim objXMLTextReader As XmlTextReader = Nothing

        Try
            objXMLTextReader = New XmlTextReader(strGivenTemplatePath)
            objXMLTextReader.XmlResolver = Nothing
            dsParameter.Clear()
            dsParameter.ReadXml(objXMLTextReader)
            dtParameterTable = dsParameter.Tables("Parameter")
            objXMLTextReader.Close()
            'Check data validity and put into right places
            If dtParameterTable Is Nothing Then
                'Something is wrong. This shouldn't happen.
                MessageBox.Show("Invalid format: " & Chr(13) & Chr(10) & strGivenTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            If aReturnArrayList Is Nothing Then
                aReturnArrayList = New ArrayList
            End If
            ' The list is cleared first, so it holds only this file's parameters. A list passed in
            ' as Nothing is replaced with a new one.
            aReturnArrayList.Clear()
            For i = 0 To dtParameterTable.Rows.Count - 1
                drRowParameter = dtParameterTable.Rows(i)
                ' Rows without a name are skipped, including the empty placeholder row written by
                ' save and remove. Each missing or null column leaves that property at its
                ' clsParameter default.
                If dtParameterTable.Columns.Contains("ParameterName") = True Then
                    If Not (drRowParameter.Item("ParameterName") Is System.DBNull.Value) Then
                        If Len(drRowParameter.Item("ParameterName")) > 0 Then
                            objParameterLoad = New clsParameter
                            objParameterLoad.ParameterName = drRowParameter.Item("ParameterName").ToString
                            If dtParameterTable.Columns.Contains("CasNum") = True Then
                                If Not (drRowParameter.Item("CasNum") Is System.DBNull.Value) Then
                                    objParameterLoad.CasNum = drRowParameter.Item("CasNum").ToString
                                End If
                            End If
                            'Add alternate names
                            If dtParameterTable.Columns.Contains("AltNamesTotal") AndAlso dtParameterTable.Columns.Contains("AltNames") Then
                                If Not (drRowParameter.Item("AltNamesTotal") Is System.DBNull.Value) Then
                                    If Not (drRowParameter.Item("AltNames") Is System.DBNull.Value) Then
                                        If IsNumeric(drRowParameter.Item("AltNamesTotal").ToString) = True Then
                                            If Len(drRowParameter.Item("AltNames").ToString) > 0 Then
                                                ' The stored total decides how many entries are
                                                ' read, not the number of markers. The total column
                                                ' must therefore agree with the string.
                                                iTotalCasAltName = drRowParameter.Item("AltNamesTotal").ToString
                                                If iTotalCasAltName > 0 Then
                                                    strAltNames = drRowParameter.Item("AltNames").ToString
                                                    For j = 0 To iTotalCasAltName - 1
                                                        strValueStart = ALT_NAME_SEP_START & j & ALT_NAME_SEP_END
                                                        strValueEnd = ALT_NAME_SEP_START & j + 1 & ALT_NAME_SEP_END
                                                        ' Entry j is the text between the first "[-#j]" and
                                                        ' the first "[-#j+1]". For
                                                        ' "[-#0]Benzol[-#1]Phene[-#2]", entry 0 starts at
                                                        ' 1+5=6 and "[-#1]" sits at 12, so Mid takes 12-6=6
                                                        ' characters and returns "Benzol". The closing
                                                        ' marker written on save is what lets the last entry
                                                        ' be cut out.
                                                        objParameterLoad.AddAliasParameterName(Mid(strAltNames, InStr(strAltNames, strValueStart) + Len(strValueStart), InStr(strAltNames, strValueEnd) - (InStr(strAltNames, strValueStart) + Len(strValueStart))))
                                                    Next j
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                            'Add alternate Cas Num if any.
                            If dtParameterTable.Columns.Contains("AltCasNumsTotal") AndAlso dtParameterTable.Columns.Contains("AltCasNums") Then
                                If Not (drRowParameter.Item("AltCasNumsTotal") Is System.DBNull.Value) Then
                                    If Not (drRowParameter.Item("AltCasNums") Is System.DBNull.Value) Then
                                        If IsNumeric(drRowParameter.Item("AltCasNumsTotal").ToString) = True Then
                                            If Len(drRowParameter.Item("AltCasNums").ToString) > 0 Then
                                                iTotalCasAltName = drRowParameter.Item("AltCasNumsTotal").ToString
                                                If iTotalCasAltName >= 1 Then
                                                    strAltCasNums = drRowParameter.Item("AltCasNums").ToString
                                                    For j = 0 To iTotalCasAltName - 1
                                                        strValueStart = ALT_NAME_SEP_START & j & ALT_NAME_SEP_END
                                                        strValueEnd = ALT_NAME_SEP_START & j + 1 & ALT_NAME_SEP_END
                                                        objParameterLoad.AddAliasParameterCasNum(Mid(strAltCasNums, InStr(strAltCasNums, strValueStart) + Len(strValueStart), InStr(strAltCasNums, strValueEnd) - (InStr(strAltCasNums, strValueStart) + Len(strValueStart))))
                                                    Next j
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                            If dtParameterTable.Columns.Contains("Medium") = True Then
                                If Not (drRowParameter.Item("Medium") Is System.DBNull.Value) Then
                                    objParameterLoad.Medium = objParameterLoad.cMediumType(drRowParameter.Item("Medium").ToString)
                                End If
                            End If
                            If dtParameterTable.Columns.Contains("Unit") = True Then
                                If Not (drRowParameter.Item("Unit") Is System.DBNull.Value) Then
                                    objParameterLoad.Unit = drRowParameter.Item("Unit").ToString
                                End If
                            End If
                            aReturnArrayList.Add(objParameterLoad)
                        End If
                    End If
                End If
            Next
            Return True
        Catch ex As Exception
            If objXMLTextReader IsNot Nothing Then objXMLTextReader.Close()
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    '''<summary>
    '''"Proofread" the parameter group (validate the group). 
    '''This method is to read in those "big" datas, (such as groups that have more than 1000 entries) using this method
    '''is better than using ReadParameterGroupAndPopulateArrayList which loads every piece of project into arraylist (no matter the project is small/big)
    '''Only properties of a project GeneralGroup will be loaded.
    '''</summary>
    '''<param name="strGivenTemplatePath">Given template file path</param>
    '''<param name="objReturnGroup">Return the proofread group</param>
    '''<returns>True-the group name and path are set successfully; False-error occured.</returns>
    '''<remarks></remarks>
    Public Function ProofReadingGroupList(ByVal strGivenTemplatePath As String, ByRef objReturnGroup As EltaTix.clsGeneralGroup) As Boolean
        Try
            If strGivenTemplatePath Is Nothing OrElse Len(strGivenTemplatePath) = 0 Then
                MessageBox.Show("Invalid template file path", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            ElseIf File.Exists(strGivenTemplatePath) = False Then
                MessageBox.Show("File does not exist: " & Chr(13) & Chr(10) & strGivenTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            ' Only the name and path are set; the file's contents are never read. A path ending in
            ' Metals.xml gives the name "Metals". objReturnGroup must not be Nothing, or the
            ' exception is caught and False returned.
            objReturnGroup.GroupListName = Path.GetFileNameWithoutExtension(strGivenTemplatePath)
            objReturnGroup.GroupListPath = strGivenTemplatePath
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        Return True
    End Function
    '''<summary>
    '''Get the template of a project parameter group of the current database
    '''Used when a parameter group needs to be added to a General Group
    '''</summary>
    '''<returns>True-Template of a project parameter group is retrieved successfully; False-Some error occured.</returns>
    '''<remarks></remarks>
    Public Function GetDefaultAllParameterGroupTemplateOfMyProjectDefaultBD(ByRef strReturnTemplatePath As String) As Boolean
        Try
            Dim strDefaultTemplateGroupFilename As String = ""
            ' The path is resolved first and only then checked against MetaParameterTemplate.
            ' Either step failing returns False.
            If GetDefaultAllGroupPath(MyProject.ProjectCurrentSelectedDB, MyProject.ProjectCurrentSelectedDBTypeIndex, True, strReturnTemplatePath, strDefaultTemplateGroupFilename) = False Then
                Return False
            End If
            If SelfCheckAllGroupPath(MyProject.ProjectCurrentSelectedDBTypeIndex, True, strReturnTemplatePath, MyProject.MetaParameterTemplate) = False Then
                Return False
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    '''<summary>
    '''Get the parameter library name based on the project.ProjectMetaParameterTemplate
    '''</summary>
    '''<returns>File path of the parameter library</returns>
    '''<remarks></remarks>
    Public Function GetParameterLibrary() As String
        Dim strDefaultPath As String = ""
        Try
            ' If the meta file is unset or missing, Exit Try skips straight to the
            ' default-template fallback below.
            If MyProject.MetaParameterTemplate Is Nothing OrElse _
            Len(MyProject.MetaParameterTemplate) = 0 OrElse File.Exists(MyProject.MetaParameterTemplate) = False Then
                'ParameterListMeta file has not been created.
                Exit Try
            End If
            Dim objXMLTextReader As New XmlTextReader(MyProject.MetaParameterTemplate)
            objXMLTextReader.XmlResolver = Nothing
            Dim dsParameter As New DataSet()
            Dim drRowParameter As DataRow
            Dim dtParameterTable As New DataTable()
            Dim i As Integer 'Index
            dsParameter.Clear()
            dsParameter.ReadXml(objXMLTextReader)
            dtParameterTable = dsParameter.Tables("ParameterListMeta")
            objXMLTextReader.Close()
            If dtParameterTable Is Nothing OrElse dtParameterTable.Rows.Count = 0 Then
                'Something is wrong. This shouldn't happen.
                Exit Try
            End If
            ' The first row with a non-empty GroupListPath and a GroupListAsLibrary that converts
            ' to True wins. Text that CBool cannot convert throws; the message is shown and the
            ' default template is used.
            For i = 0 To dtParameterTable.Rows.Count - 1
                drRowParameter = dtParameterTable.Rows(i)
                If Not (drRowParameter.Item("GroupListPath") Is System.DBNull.Value) Then
                    If Len(drRowParameter.Item("GroupListPath").ToString) <> 0 Then
                        If Not (drRowParameter.Item("GroupListAsLibrary") Is System.DBNull.Value) Then
                            If Len(drRowParameter.Item("GroupListAsLibrary").ToString) <> 0 Then
                                If CBool(drRowParameter.Item("GroupListAsLibrary").ToString) = True Then
                                    Return drRowParameter.Item("GroupListPath").ToString
                                End If
                            End If
                        End If
                    End If
                End If
            Next i
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' Reached whenever no library row is found or reading fails. The lookup's result is not
        ' checked, so the returned path is whatever it leaves in strDefaultPath, which starts
        ' empty.
        GetDefaultAllParameterGroupTemplateOfMyProjectDefaultBD(strDefaultPath)
        Return strDefaultPath
    End Function
    '''<summary>
    '''Remove a parameter using its name from a single group file
    '''</summary>
    '''<param name="strGivenPath">A single group file path</param>
    '''<param name="strParameterName">The parameter name to be removed from the file</param>
    '''<param name="strReturnMsg">Return any message returned</param>
    '''<returns>True-Remove a parameter successfully; False-Unable to remove from the file.</returns>
    '''<remarks></remarks>
    Public Function RemoveParameterFromList(ByVal strGivenPath As String, ByVal strParameterName As String, ByRef strReturnMsg As String) As Boolean
        If strGivenPath Is Nothing OrElse strParameterName Is Nothing Then
            strReturnMsg = "Invalid input"
            Return False
        ElseIf (Len(strParameterName) = 0) Then
            strReturnMsg = "Invalid input"
            Return False
        ElseIf File.Exists(strGivenPath) = False Then
            strReturnMsg = "Invalid input"
            Return False
        End If
        Dim objXMLTextReader As XmlTextReader = Nothing
        Try

            'STEP 1: READ IN XML DOCUMENT INTO DATASET
            objXMLTextReader = New XmlTextReader(strGivenPath)
            objXMLTextReader.XmlResolver = Nothing
            Dim dsParameterGroup As New DataSet()
            Dim drRowParameter As DataRow
            Dim dtParameterTable As New DataTable()
            Dim bRemoved As Boolean
            Dim i As Integer

            dsParameterGroup.Clear()
            dsParameterGroup.ReadXml(objXMLTextReader)
            dtParameterTable = dsParameterGroup.Tables("Parameter")
            objXMLTextReader.Close()
            'STEP 2: CHECK IF DT CONTAINS THE PARAMETER TO BE REMOVED
            If dtParameterTable Is Nothing Then
                MessageBox.Show("Format error." & Chr(13) & Chr(10) & strGivenPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                strReturnMsg = "Format error"
                Return False
            End If

            bRemoved = False
            ' Walks backwards so that deleting a row does not shift the indexes still to visit.
            ' Matching ignores case, and every row with the name is removed, not just the first.
            For i = dtParameterTable.Rows.Count - 1 To 0 Step -1
                drRowParameter = dtParameterTable.Rows(i)
                If drRowParameter.Item("ParameterName").ToLower = strParameterName.ToLower Then
                    dtParameterTable.Rows(i).Delete()
                    bRemoved = True
                End If
            Next

            ' A group file always keeps at least one Parameter row. WriteXml here writes no
            ' schema, so a file with no Parameter elements would load with no "Parameter" table
            ' and fail the format check on the next read. The placeholder has an empty name, which
            ' the reader skips, so the group reads back as empty.
            If bRemoved = True And dtParameterTable.Select().Length = 0 Then
                'Have the default empty group file here
                MessageBox.Show("Parameter Group is empty." & Chr(13) & Chr(10) & Chr(13) & Chr(10) & strGivenPath, modSystem.g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Dim drRowParameterToReplace As DataRow
                drRowParameterToReplace = dtParameterTable.NewRow
                drRowParameterToReplace.Item("ParameterName") = ""
                drRowParameterToReplace.Item("AltNames") = ""
                drRowParameterToReplace.Item("AltNamesTotal") = 0
                drRowParameterToReplace.Item("AltCasNums") = ""
                drRowParameterToReplace.Item("AltCasNumsTotal") = 0
                drRowParameterToReplace.Item("CasNum") = ""
                drRowParameterToReplace.Item("Medium") = ""
                drRowParameterToReplace.Item("Unit") = ""
                dtParameterTable.Rows.Add(drRowParameterToReplace)
            End If

            'STEP 3: SAVE DATASET INTO XML FILE
            dsParameterGroup.WriteXml(strGivenPath)
            dtParameterTable.AcceptChanges()
            dsParameterGroup.AcceptChanges()
            dsParameterGroup.Dispose()

            'STEP 4: COMPLETE
            If bRemoved = True Then
                'Removed successfully
                strReturnMsg = "Parameter is removed successfully."
                Return True
            Else
                'Is not removed (not found in file)
                strReturnMsg = "Parameter (" & strParameterName & ") is not found in group: " & strGivenPath
                Return False
            End If

        Catch ex As Exception
            If objXMLTextReader IsNot Nothing Then objXMLTextReader.Close()
            MessageBox.Show("Error @ [Function_RemoveParameterFromList]" & Chr(13) & Chr(10) & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try
    End Function
    '''<summary>
    '''Update a parameter with new parameter 
    '''</summary>
    '''<param name="strGivenPath">A single group file path</param>
    '''<param name="objGivenOriginalParameter">Original parameter to be updated</param>
    '''<param name="objGivenNewParameter">New parameter which will replace the original parameter in the group file</param>
    '''<param name="strReturnMsg">Return any message returned</param>
    '''<returns>True-Update a parameter successfully; False-Unable to update the parameter from the file.</returns>
    '''<remarks></remarks>
    Public Function UpdateParameterInList(ByVal strGivenPath As String, ByVal objGivenOriginalParameter As clsParameter, ByVal objGivenNewParameter As clsParameter, ByRef strReturnMsg As String) As Boolean
        If strGivenPath Is Nothing OrElse objGivenOriginalParameter Is Nothing Then
            strReturnMsg = "Invalid input"
            Return False
        ElseIf File.Exists(strGivenPath) = False Then
            strReturnMsg = "Invalid input"
            Return False
        End If
        Dim objXMLTextReader As XmlTextReader = Nothing
        Try

            'STEP 1: READ IN XML DOCUMENT INTO DATASET
            objXMLTextReader = New XmlTextReader(strGivenPath)
            objXMLTextReader.XmlResolver = Nothing
            Dim dsParameterGroup As New DataSet()
            Dim drRowParameter As DataRow
            Dim dtParameterTable As New DataTable()
            Dim bReplaced As Boolean
            Dim i As Integer
            Dim j As Integer
            Dim iTotal As Integer
            Dim strAltName As String
            Dim strAltCasName As String
            Dim strOrigParameterNameToLower As String

            dsParameterGroup.Clear()
            dsParameterGroup.ReadXml(objXMLTextReader)
            dtParameterTable = dsParameterGroup.Tables("Parameter")
            objXMLTextReader.Close()
            'STEP 2: CHECK IF DT CONTAINS THE PARAMETER TO BE REPLACED
            If dtParameterTable Is Nothing Then
                MessageBox.Show("Format error." & Chr(13) & Chr(10) & strGivenPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                strReturnMsg = "Format error"
                Return False
            End If

            strOrigParameterNameToLower = objGivenOriginalParameter.ParameterName.ToLower
            bReplaced = False
            ' Every row whose name matches the original, ignoring case, gets the same new values.
            For i = dtParameterTable.Rows.Count - 1 To 0 Step -1
                drRowParameter = dtParameterTable.Rows(i)
                If drRowParameter.Item("ParameterName").ToLower = strOrigParameterNameToLower Then
                    bReplaced = True
                    'Replace
                    drRowParameter.Item("ParameterName") = objGivenNewParameter.ParameterName
                    drRowParameter.Item("CasNum") = objGivenNewParameter.CasNum.ToString
                    drRowParameter.Item("Medium") = objGivenNewParameter.Medium.ToString
                    drRowParameter.Item("Unit") = objGivenNewParameter.Unit.ToString
                    strAltName = ""
                    strAltCasName = ""

                    'Get the alternate names
                    iTotal = objGivenNewParameter.AltNamesTotal
                    If iTotal > 0 Then
                        For j = 0 To iTotal - 1
                            ' Same layout as the save path, "[-#0]a[-#1]b[-#2]" with total 2. The
                            ' reader needs the closing "[-#n]" marker.
                            strAltName = strAltName & "[-#" & j & "]" & objGivenNewParameter.AltNames(j)
                        Next j
                        strAltName = strAltName & "[-#" & iTotal & "]"
                    End If
                    drRowParameter.Item("AltNames") = strAltName
                    drRowParameter.Item("AltNamesTotal") = iTotal

                    'Get the alternate cas numbers
                    iTotal = objGivenNewParameter.AltCasNumsTotal
                    If iTotal > 0 Then
                        For j = 0 To iTotal - 1
                            strAltCasName = strAltCasName & "[-#" & j & "]" & objGivenNewParameter.AltCasNums(j)
                        Next j
                        strAltCasName = strAltCasName & "[-#" & iTotal & "]"
                    End If
                    drRowParameter.Item("AltCasNums") = strAltCasName
                    drRowParameter.Item("AltCasNumsTotal") = iTotal
                End If
            Next

            'STEP 3: SAVE DATASET INTO XML FILE
            dsParameterGroup.WriteXml(strGivenPath)
            dtParameterTable.AcceptChanges()
            dsParameterGroup.AcceptChanges()
            dsParameterGroup.Dispose()

            'STEP 4: COMPLETE
            If bReplaced = True Then
                'Updated successfully
                strReturnMsg = "Parameter is updated successfully."
                Return True
            Else
                'Is not updated (not found in file)
                strReturnMsg = "Parameter (" & objGivenOriginalParameter.ParameterName & ") is not found in group: " & strGivenPath
                Return False
            End If
        Catch ex As Exception
            If objXMLTextReader IsNot Nothing Then objXMLTextReader.Close()
            MessageBox.Show("Error @ [Function_UpdateParameterInList]" & Chr(13) & Chr(10) & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try
    End Function
End Module
End Namespace
