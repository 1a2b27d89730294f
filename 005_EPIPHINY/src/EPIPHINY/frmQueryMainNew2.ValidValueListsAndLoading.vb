' Fills the query form's combo boxes with valid field values, limits lists, query templates and
' location groups. A field's values come first from the cached list
' aValidValueList_CurrentUI_Query; LoadMedium falls back to a live DISTINCT query against the data
' table, which adds its results to that same cache and saves it as XML beside the selected
' database. On Oracle it then checks for values that differ only by case. Limits, templates and
' location groups are read from meta template files named on MyProject, with problems reported
' through InsertMessage and ErrorProvider1.
Imports EltaTix
Imports System.Data.OleDb
Imports System.IO

Namespace EPIPHINY
Partial Public Class frmQueryMainNew2
    Inherits System.Windows.Forms.Form

#Region "Combox Filling part 2 functions"
    ''' <summary>
    ''' Runs after a combo box is filled; it appends the c_strLine item only once the box already
    ''' holds at least four items, and any error is ignored.
    ''' </summary>
    Private Sub ComboxPostHandling1(ByRef objGivenCombox As ComboBox)
        Try
            If objGivenCombox.Items.Count >= 4 Then
                objGivenCombox.Items.Add(c_strLine)
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same as ComboxPostHandling1 but with a threshold of three, so a box holding exactly three
    ''' items gets c_strLine here and not there; used for the medium-style fill.
    ''' </summary>
    Private Sub ComboxPostHandling2(ByRef objGivenCombox As ComboBox)
        Try
            If objGivenCombox.Items.Count >= 3 Then
                objGivenCombox.Items.Add(c_strLine)
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Fills the combo box from the cached valid value list and returns True only when at least one
    ''' cached value matched the field, so callers can fall back to a live query on False. An empty
    ''' cache returns before any pre-handling, leaving the box untouched, and any exception also
    ''' yields False.
    ''' </summary>
    Private Function PopulateValidValueListComboxBasedOnArrayList(ByRef objGivenCombox As ComboBox, _
                                                                  ByVal strGivenFieldName As String, _
                                                                  Optional ByVal bonGivenAsMedium As Boolean = False) As Boolean
        Try

            ErrorProvider1.SetError(objGivenCombox, "")
            If aValidValueList_CurrentUI_Query.Count = 0 Then
                Return False
            End If

            If bonGivenAsMedium Then
                ComboxPreHandling2(objGivenCombox)
            Else
                ComboxPreHandling1(objGivenCombox)
            End If

            'Start to populate combobox
            Dim iCount As Integer = 0
            ' bonFieldTemplateFound records that a matching entry was added;
            ' bonFieldTemplateIncludesNoMoreThanOne turns False once a run of matches is
            ' interrupted, which stops all further adding.
            Dim bonFieldTemplateFound As Boolean = False
            Dim bonFieldTemplateIncludesNoMoreThanOne As Boolean = True

            Dim k As Integer = 0
            For k = 0 To aValidValueList_CurrentUI_Query.Count - 1
                ' Table and field names are compared case-insensitively. Entries for other tables
                ' are skipped without ending the run, so only the first contiguous block of this
                ' field's entries within the data table is used; for [A:x, F:1, F:2, B:y, F:3] and
                ' field F, only 1 and 2 are added.
                If aValidValueList_CurrentUI_Query(k).FieldTableName.ToString.ToUpper = gTDATA.ToUpper And bonFieldTemplateIncludesNoMoreThanOne Then
                    If aValidValueList_CurrentUI_Query(k).FieldName.ToString.ToUpper = strGivenFieldName.ToUpper Then
                        bonFieldTemplateFound = True
                        objGivenCombox.Items.Add(aValidValueList_CurrentUI_Query(k).FieldValidValue.ToString)
                    Else
                        If bonFieldTemplateFound Then bonFieldTemplateIncludesNoMoreThanOne = False
                    End If
                End If
            Next

            If bonGivenAsMedium Then
                ComboxPostHandling2(objGivenCombox)
            Else
                ComboxPostHandling1(objGivenCombox)
            End If

            ' The count includes any items added by pre- and post-handling as well as the cached
            ' values.
            If objGivenCombox.Items.Count >= g_objPublic.UI_BigNumber Then
                ErrorProvider1.SetError(objGivenCombox, "Unique value for field [" & strGivenFieldName & "] is greater than " & g_objPublic.UI_BigNumber & ",  you may have to use other ways to define your query condition.")
            Else
                ErrorProvider1.SetError(objGivenCombox, "")
            End If

            Return bonFieldTemplateFound

        Catch ex As Exception
            Return False
        Finally
            ' Resets the wait cursor set by LoadMedium, whichever way this function returns.
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Fills the combo box with the distinct non-null values of a field read straight from the
    ''' database. Each value is also appended to aValidValueList_CurrentUI_Query, so a later cached
    ''' fill finds it, and the enlarged cache is written to disk when anything was read.
    ''' </summary>
    Private Sub PopulateValidValueListComboxBasedWithInstantQuery(ByRef objGivenCombox As ComboBox, _
                                                              ByVal strGivenFieldName As String, _
                                                              Optional ByVal bonGivenAsMedium As Boolean = False)
        Dim sqlSelectConn As OleDbConnection = Nothing
        Dim sqlDataReader As OleDbDataReader = Nothing
        Try
            'Combo box as input
            'Field name as input
            'Output distinct value list into combox, and save in XML file. 
            Dim objDataAdapterSet As New OleDbDataAdapter
            Dim sqlSelectCmd As OleDbCommand

            Dim strConnString As String = GetConnectionString(MyProject)
            sqlSelectConn = New OleDbConnection(strConnString)

            ' With field Medium this gives SELECT DISTINCT [Medium] FROM [table] WHERE ((Not
            ' ([Medium]) Is Null)) ORDER BY [Medium], with the table taken from gTDATA. Bracketed
            ' names are handed to TableAndFieldNameHandler along with the database type index
            ' before the command is built.
            Dim strSQLSelect As String = "SELECT DISTINCT [" & strGivenFieldName & "]  FROM [" & gTDATA & "]  WHERE ((Not (" & "[" & strGivenFieldName & "]" & ") Is Null)) ORDER BY " & "[" & strGivenFieldName & "]"

            g_objConnString.TableAndFieldNameHandler(MyProject.ProjectCurrentSelectedDBTypeIndex, strSQLSelect)

            sqlSelectCmd = New OleDbCommand(strSQLSelect, sqlSelectConn)

            sqlSelectConn.Open()

            sqlDataReader = sqlSelectCmd.ExecuteReader()

            ' Pre-handling runs only after the reader is open, so a failed connection or query
            ' leaves the box as it was and only the error message appears.
            If bonGivenAsMedium Then
                ComboxPreHandling2(objGivenCombox)
            Else
                ComboxPreHandling1(objGivenCombox)
            End If

            Dim i As Integer = 0
            ' The reader occupies the connection, so nothing else is queried inside the loop. The
            ' loop keeps going while i <= UI_BigNumber, so with a limit of 100 it can add up to
            ' 101 values before stopping.
            While (sqlDataReader.Read() And i <= g_objPublic.UI_BigNumber)  'Data Reader was open, so no other query can be initiated. 
                ' Null and empty values are skipped and do not count toward i.
                If sqlDataReader(strGivenFieldName) Is Nothing Then

                ElseIf Len(sqlDataReader(strGivenFieldName).ToString) = 0 Then

                Else
                    Dim objValidValueList As New clsValidValueList
                    objValidValueList.FieldTableName = gTDATA
                    objValidValueList.FieldName = strGivenFieldName
                    objValidValueList.FieldValidValue = sqlDataReader(strGivenFieldName).ToString

                    objGivenCombox.Items.Add(sqlDataReader(strGivenFieldName).ToString)
                    aValidValueList_CurrentUI_Query.Add(objValidValueList)
                    i = i + 1
                End If
            End While

            If bonGivenAsMedium Then
                ComboxPostHandling2(objGivenCombox)
            Else
                ComboxPostHandling1(objGivenCombox)
            End If

            Dim strSVFilePath As String
            ' Saves only when at least one value was read. For a database at D:\data\site.mdb the
            ' file becomes D:\data\site_VVL_UIQuery.xml.
            If i > 0 Then
                'automatically save revised instant valid value list.
                strSVFilePath = System.IO.Path.GetDirectoryName(MyProject.ProjectCurrentSelectedDB) & "\" & _
                                System.IO.Path.GetFileNameWithoutExtension(MyProject.ProjectCurrentSelectedDB) & _
                                "_VVL_UIQuery.xml"

                SaveValidValueListCollection(aValidValueList_CurrentUI_Query, False, strSVFilePath)
            End If

            ' Unlike the cached fill, this test uses the number of values read, not the total
            ' number of items in the box.
            If i >= g_objPublic.UI_BigNumber Then
                ErrorProvider1.SetError(objGivenCombox, "Unique value for field [" & strGivenFieldName & "] is greater than " & g_objPublic.UI_BigNumber & ", you may have to use other ways to define your query condition.")
            Else
                ErrorProvider1.SetError(objGivenCombox, "")
            End If

            sqlDataReader.Close()
            sqlSelectConn.Close()

        Catch ex As Exception
            MessageBox.Show("Field: " & strGivenFieldName & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            ' On the error path the reader and connection are closed here; after a normal run they
            ' were already closed above.
            If sqlDataReader IsNot Nothing Then sqlDataReader.Close()
            If sqlSelectConn IsNot Nothing Then sqlSelectConn.Close()
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub


    ''' <summary>
    ''' Shows a wait cursor and fills the medium combo box, first from the cache and then, if that
    ''' finds nothing, by a live query. The Oracle case check runs only after a live query.
    ''' </summary>
    Private Sub LoadMedium()

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Try
            If PopulateValidValueListComboxBasedOnArrayList(cboMedium, astrReservedFieldTranslated_tData(eReserved_Field_tData.Medium), True) Then
                ' Exit Try skips the live query but still runs the Finally block.
                Exit Try
            End If
            PopulateValidValueListComboxBasedWithInstantQuery(cboMedium, astrReservedFieldTranslated_tData(eReserved_Field_tData.Medium), True)
            If MyProject.ProjectCurrentSelectedDBTypeIndex = DBTYPE.ORACLEDATABASE Then
                CheckValidValueCaseSensitivityForOracle(cboMedium, astrReservedFieldTranslated_tData(eReserved_Field_tData.Medium))
            End If

        Catch ex As Exception
            MessageBox.Show("Field: " & astrReservedFieldTranslated_tData(eReserved_Field_tData.Medium) & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
            ' Always selects the first item once loading ends, whichever path was taken.
            cboMedium.SelectedIndex = 0
        End Try
    End Sub

    ''' <summary>
    ''' Fills the limits name combo box from the limits meta template. A missing or unnamed template
    ''' is reported and then rebuilt from a template copy; if that copy fails, loading stops.
    ''' </summary>
    Public Sub LoadLimits()

        Try
            Dim strErr As String = ""
            Dim s As Integer
            strErr = ""
            If Len(MyProject.MetaLimitsTemplate) = 0 OrElse Not File.Exists(MyProject.MetaLimitsTemplate) Then
                strErr = "Invalid path: Limits List template. " & MyProject.MetaLimitsTemplate
                Call InsertMessage(strErr, True)

                If Not MakeCopyFromTemplate_LimitsMeta(MyProject.MetaLimitsTemplate) Then
                    strErr = "Could not initialize Limits List template. " & MyProject.MetaLimitsTemplate
                    InsertMessage(strErr, True)
                    Exit Sub
                End If
            End If
            ' A False result is fatal, but strErr may also come back non-empty on success, for
            ' example after auto-cleaning, and is then reported without stopping.
            If Not ReadLimitsMetaAndAutoClean(MyProject.MetaLimitsTemplate, aLimitsFileList, strErr) Then
                Call InsertMessage(strErr, True)
                Exit Sub
            End If
            If Len(strErr) > 0 Then
                Call InsertMessage(strErr, True)
            End If
            ' With an empty list both combo boxes keep their old items. Otherwise names are
            ' reloaded with nothing selected, and the medium box is cleared and disabled.
            If aLimitsFileList.Count > 0 Then
                Me.SuspendLayout()
                cboLimitsName.Items.Clear()
                cboLimitsMedium.Items.Clear()
                For s = 0 To aLimitsFileList.Count - 1
                    cboLimitsName.Items.Add(aLimitsFileList(s))
                Next

                cboLimitsName.SelectedIndex = -1
                cboLimitsMedium.Enabled = False
                cboLimitsMedium.SelectedIndex = -1
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on every exit, including the early Exit Sub paths, even when SuspendLayout was
            ' never called.
            Me.ResumeLayout()
        End Try
    End Sub


    ''' <summary>
    ''' Compares every pair of items case-insensitively (O(n²)), skipping empty items and c_strLine
    ''' as the first of a pair. The first pair that differs only by case, such as Water and WATER,
    ''' sets the error and stops the scan. If no pair is found, the box's existing error text is
    ''' left as it was.
    ''' </summary>
    Public Sub CheckValidValueCaseSensitivityForOracle(ByRef cmbGivenCombox As ComboBox, ByVal strGivenFieldName As String)

        Dim i, j As Integer
        Dim str1, str2 As String

        Try
            If cmbGivenCombox.Items.Count = 0 Then
                ErrorProvider1.SetError(cmbGivenCombox, "")
                Exit Sub
            End If
            str1 = ""
            For i = 0 To cmbGivenCombox.Items.Count - 1
                str1 = cmbGivenCombox.Items(i).ToString
                If Len(str1) > 0 AndAlso Not str1 = c_strLine Then

                    For j = i + 1 To cmbGivenCombox.Items.Count - 1
                        str2 = cmbGivenCombox.Items(j).ToString
                        If str1.ToUpper = str2.ToUpper Then
                            ErrorProvider1.SetError(cmbGivenCombox, "Oracle database is case sensitive, please run QA/QC to normalize the valid value list of selected field " & strGivenFieldName & ".")
                            Exit Sub
                        End If
                    Next
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region


    ''' <summary>
    ''' Fills the query template combo box from the UI meta template. If the template path is empty
    ''' or the file is missing, a fresh copy is made and the method returns without touching the
    ''' combo box.
    ''' </summary>
    Private Sub LoadupTemplate()

        Try
            Dim i As Integer
            Dim iDefaultIndex As Integer

            If Len(MyProject.MetaUIQueryTemplate) = 0 Or Not File.Exists(MyProject.MetaUIQueryTemplate) Then
                MakeCopyFromLatestTemplate_MetaQueryUI(MyProject.MetaUIQueryTemplate)
                Exit Sub
            End If
            cboQueryTemplate.Items.Clear()
            iDefaultIndex = -1

            If ReadMetaUI_query(MyProject.MetaUIQueryTemplate) Then
                If aUIMetaCollection.Count > 0 Then
                    For i = 0 To aUIMetaCollection.Count - 1
                        cboQueryTemplate.Items.Add(aUIMetaCollection(i))
                        ' When several templates are flagged as default, the last one wins. If
                        ' none is flagged, the index stays at -1 and nothing is selected.
                        If CBool(aUIMetaCollection(i).UITemplateAsDefault) Then iDefaultIndex = i

                    Next
                End If
            End If
            cboQueryTemplate.SelectedIndex = iDefaultIndex

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    ''' <summary>
    ''' Lists location groups for the current database, repairs stale dataset paths in group
    ''' entries, and picks a group to select. The location combo box is then filled from the
    ''' preferred group file, or from the default all-location template.
    ''' </summary>
    Private Sub LoadLocationListWithPreferredGroup(ByVal strGivenPreferredGroupFilePath As String)

        Dim iSelectedGroupID As Integer

        Try
            Dim i, iCount As Integer
            Dim strErr As String = ""

            strErr = ""
            If Not File.Exists(MyProject.MetaLocationTemplate) Then
                strErr = "Invalid Location Group Meta Template: " & MyProject.MetaLocationTemplate

                Call InsertMessage(strErr, True)
                Exit Sub
            End If

            Dim strDefaultAllLocationTemplateDB As String = ""

            If Not GetDefaultAllLocationGroupTemplateOfMyProjectDefaultBD(strDefaultAllLocationTemplateDB) Then
                strErr = "Invalid default All Location Group"
                Call InsertMessage(strErr, True)
                Exit Sub
            End If

            Dim iDefaultIndex As Integer = -1
            Dim iLibraryIndex As Integer = -1
            Dim iAllLocationIndex As Integer = -1
            Dim iSelectedLocationGroupIndex As Integer = -1

            Dim iLen, iMaxLen As Integer
            iMaxLen = 0

            ' On a bad meta file the error is shown on the group box and the location box is
            ' emptied. An empty group list only clears the group box.
            If Not ReadGeneralGroupMetaTemplate("LocationListMeta", MyProject.MetaLocationTemplate, aLocationGroupList, False, False, False) Then
                strErr = "Invalid Location Group MetaList file: " & MyProject.MetaLocationTemplate
                Call InsertMessage(strErr, True)
                ErrorProvider1.SetError(cboLocationGroup, strErr)
                cboLocation.Items.Clear()
                cboLocation.SelectedIndex = -1
                cboLocation.Refresh()
                Exit Sub
            End If

            If aLocationGroupList.Count = 0 Then
                cboLocationGroup.Items.Clear()
                Exit Sub
            End If

            ' bonLinkGroupFileWithDatasetPath decides whether the reset dialog is still shown.
            ' bonSameActionForTheRest decides whether later broken groups are skipped or given
            ' strDataSetPathInNeed. bonDatasetPathUpdated triggers re-saving the meta file.
            Dim bonLinkGroupFileWithDatasetPath As Boolean = True
            Dim bonSameActionForTheRest As Boolean = False
            Dim strDataSetPathInNeed As String = ""
            Dim bonDatasetPathUpdated As Boolean = False

            cboLocationGroup.Items.Clear()
            iCount = 0
            ' iCount counts only the groups actually added, so the remembered default, library and
            ' all-location indexes match combo box positions, not list positions.
            For i = 0 To aLocationGroupList.Count - 1
                '==========Increase Roburstness-Purify Passive Group File ==========================================================================================
                If Len(aLocationGroupList(i).DataSetPath) > 0 AndAlso InStr(aLocationGroupList(i).DataSetPath, "@", CompareMethod.Text) = 0 AndAlso Not File.Exists(aLocationGroupList(i).DataSetPath) Then
                    Dim objGeneralGroup As New clsGeneralGroup
                    If ReadAssociatedInfoFromAnySingleGroupFile(aLocationGroupList(i).GroupListPath, objGeneralGroup) Then
                        If Len(objGeneralGroup.DataSetPath) > 0 AndAlso InStr(objGeneralGroup.DataSetPath, "@", CompareMethod.Text) = 0 AndAlso File.Exists(objGeneralGroup.DataSetPath) Then
                            aLocationGroupList(i).DataSetPath = objGeneralGroup.DataSetPath
                            bonDatasetPathUpdated = True
                        Else
                            If bonLinkGroupFileWithDatasetPath Then
                                Dim objfrmGroupFileDatasetPathReset As New frmGroupFileDatasetPathReset
                                objfrmGroupFileDatasetPathReset.SelectedGroup = objGeneralGroup
                                objfrmGroupFileDatasetPathReset.ShowDialog()
                                If objfrmGroupFileDatasetPathReset.UserCanceled Then
                                    ' Cancelling with the same-action option suppresses the dialog
                                    ' for later groups and makes them skipped. Accepting with it
                                    ' suppresses the dialog and applies the chosen path to each
                                    ' later broken group.
                                    bonLinkGroupFileWithDatasetPath = Not objfrmGroupFileDatasetPathReset.SameActionForTheRest
                                    bonSameActionForTheRest = objfrmGroupFileDatasetPathReset.SameActionForTheRest
                                    ' Skipping only bypasses the repair; the group still goes
                                    ' through the listing filter below.
                                    GoTo lblSkipTheGroup
                                Else
                                    strDataSetPathInNeed = objfrmGroupFileDatasetPathReset.SelectedDatasetPath
                                    bonLinkGroupFileWithDatasetPath = Not objfrmGroupFileDatasetPathReset.SameActionForTheRest
                                    aLocationGroupList(i).DataSetPath = strDataSetPathInNeed
                                    Call SetAssociatedInfoToAnySingleGroupFile(aLocationGroupList(i).GroupListPath, strDataSetPathInNeed, objGeneralGroup)
                                    bonDatasetPathUpdated = True
                                End If
                            Else
                                If bonSameActionForTheRest Then
                                    GoTo lblSkipTheGroup
                                Else
                                    aLocationGroupList(i).DataSetPath = strDataSetPathInNeed
                                    Call SetAssociatedInfoToAnySingleGroupFile(aLocationGroupList(i).GroupListPath, strDataSetPathInNeed, objGeneralGroup)
                                    bonDatasetPathUpdated = True
                                End If
                            End If
                        End If
                    End If
lblSkipTheGroup:
                End If
                ' A group is listed when it has no dataset path, when its path equals the current
                ' database ignoring case, or when it is shared. A non-shared group tied to another
                ' database is left out.
                If Len(aLocationGroupList(i).DataSetPath) <> 0 AndAlso Not aLocationGroupList(i).DataSetPath.ToString.ToLower = MyProject.ProjectCurrentSelectedDB.ToLower AndAlso Not CBool(aLocationGroupList(i).GroupListAsShared) Then
                    GoTo lblContinueNext
                End If
                iLen = Len(aLocationGroupList(i).GroupListName)
                If iMaxLen < iLen Then iMaxLen = iLen

                If aLocationGroupList(i).GroupListAvailable = False Then
                    strErr = "Invalid Location Group List Path: " & aLocationGroupList(i).GroupListPath
                    Call InsertMessage(strErr, True)
                Else
                    If aLocationGroupList(i).GroupListAsDefault = True Then iDefaultIndex = iCount
                    If aLocationGroupList(i).GroupListAsLibrary = True Then iLibraryIndex = iCount
                    If aLocationGroupList(i).GroupListPath.ToLower = strDefaultAllLocationTemplateDB.ToLower Then iAllLocationIndex = iCount
                End If
                cboLocationGroup.Items.Add(aLocationGroupList(i))
                iCount = iCount + 1
lblContinueNext:
            Next

            If bonDatasetPathUpdated Then
                If SaveGeneralGroupMeta("LocationListMeta", aLocationGroupList, MyProject.MetaLocationTemplate) Then
                    SendSignalToDataWindowAsLocationGroupChanged()
                End If
            End If

            ' Names longer than 20 characters widen the drop-down from 148 to 302.
            If iMaxLen > 20 Then
                cboLocationGroup.DropDownWidth = 302
            Else
                cboLocationGroup.DropDownWidth = 148
            End If
            optLocationGroup.Checked = True
            ' Selection priority, from lowest to highest: last listed group, all-location group,
            ' library group, default group. A preferred file path found in the list overrides all
            ' of them.
            iSelectedLocationGroupIndex = iCount - 1
            If iAllLocationIndex >= 0 Then iSelectedLocationGroupIndex = iAllLocationIndex
            If iLibraryIndex >= 0 Then iSelectedLocationGroupIndex = iLibraryIndex
            If iDefaultIndex >= 0 Then iSelectedLocationGroupIndex = iDefaultIndex

            If Len(strGivenPreferredGroupFilePath) > 0 Then
                For i = 0 To cboLocationGroup.Items.Count - 1
                    If strGivenPreferredGroupFilePath.ToLower = cboLocationGroup.Items(i).GroupListPath.ToLower Then
                        iSelectedLocationGroupIndex = i
                        Exit For
                    End If
                Next
            End If
            ' The location list uses the preferred file only when one is given and the location
            ' group filter is on; otherwise it uses the default all-location template.
            If Len(strGivenPreferredGroupFilePath) = 0 OrElse Not Me.LocationGroupFilterIsOn Then
                strGivenPreferredGroupFilePath = strDefaultAllLocationTemplateDB
            End If
            If PopulateSingleLocationArrayList(strGivenPreferredGroupFilePath, aLocationList_CurrentSelected, iSelectedGroupID) Then PopulateSingleLocationComboBoxBasedOnArrayList(aLocationList_CurrentSelected, iSelectedGroupID)
            ' Set after the location list is filled. With no groups listed the index is -1, which
            ' clears the selection.
            cboLocationGroup.SelectedIndex = iSelectedLocationGroupIndex
            Exit Sub

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try
    End Sub

End Class
End Namespace
