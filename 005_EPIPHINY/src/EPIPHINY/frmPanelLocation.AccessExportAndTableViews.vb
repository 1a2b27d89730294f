' Lets the user act on the location group selected in the tree view: export it to an Access table,
' or open it in a data-checker dialog against the location, well or boring-log table. Each action
' finds the group by matching the selected node's text and tag against the name and path in
' aGroupListMeta, then reads the group's items from aAllLocationGroupList at the same index. The
' table actions all pass through OpenGroupWithTableHandler. It picks a database from the group's
' stored data source and the project's current database. It wraps each group item as a valid-value
' entry and hands the list to one of two dialog openers.
Option Explicit On

Namespace EPIPHINY
Partial Public Class frmPanelLocation
    Inherits SYS_frmPanelWithTreeView


    ''' <summary>
    ''' Orders objects by GroupListName after lowercasing both sides, so "Wells" and "wells" compare
    ''' as equal (0).
    ''' </summary>
    Public Class clsLocationGroupComparer
        Implements IComparer
        Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            ' x and y are typed Object, so GroupListName is resolved at run time; an item without
            ' that member throws instead of comparing.
            Return CStr(LCase(x.GroupListName)).CompareTo(CStr(LCase(y.GroupListName)))
        End Function
    End Class

    ''' <summary>
    ''' Scopes an update can cover, from no update through one list and all lists to the entire
    ''' project.
    ''' </summary>
    Public Enum UpdateType
        None
        OneList
        AllList
        EntireProject
    End Enum


    Private Sub cmnuExportToAccess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuExportToAccess.Click
        Try
            Dim i As Integer
            Dim iSelectedItemIndex As Integer, strGroupPathSelected As String
            Dim strAccessFileToOpen As String
            Dim strGroupNameSelected As String

            ' Assumes a node is selected; with none, SelectedNode is Nothing, this line throws,
            ' and the Catch below reports it. The node's Tag holds the group path.
            strGroupNameSelected = Me.treShowAll.SelectedNode.Text
            strGroupPathSelected = Me.treShowAll.SelectedNode.Tag.ToString

            iSelectedItemIndex = -1
            ' Linear search over the metadata; the first entry whose name and path both match,
            ' ignoring case, wins, so duplicate name/path pairs resolve to the earliest one.
            For i = 0 To Me.aGroupListMeta.Count - 1
                If Me.aGroupListMeta.Item(i).GroupListName.ToLower = strGroupNameSelected.ToLower AndAlso _
                    Me.aGroupListMeta.Item(i).GroupListPath.ToLower = strGroupPathSelected.ToLower Then
                    iSelectedItemIndex = i
                    Exit For
                End If
            Next

            ' -1 is the not-found sentinel, so the handler returns without showing a dialog or
            ' message.
            If iSelectedItemIndex = -1 Then
                'item not found: very strange
                Exit Sub
            End If

            With Me.SaveFileDialog1
                ' FileName is cleared below so the dialog does not offer the file chosen in an
                ' earlier export.
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Save the current group as a table in Access"
                .Filter = "Access database (*.mdb)|*.mdb|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If Me.SaveFileDialog1.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub

            strAccessFileToOpen = Me.SaveFileDialog1.FileName

            ' Runs only after the user confirmed a file, passing the chosen path.
            ResetCurrentDirectory_AfterFileReturned(strAccessFileToOpen, False)

            ' The index found in aGroupListMeta is reused on aAllLocationGroupList, so both lists
            ' must stay in the same order. On a False result nothing is shown or logged.
            If ExportLocationToAccessTable(Me.aAllLocationGroupList.Item(iSelectedItemIndex), strAccessFileToOpen) Then
                MessageBox.Show("Current group is saved successfully." & vbCrLf & vbCrLf & _
                strAccessFileToOpen, "Export", MessageBoxButtons.OK, MessageBoxIcon.Information)

                frmMyDataMain.InsertMessage("Current group is saved successfully: " & strAccessFileToOpen, False)

                'Add event in Log
                Dim LogItem As New clsLogItem
                With LogItem
                    .LogType = "Location Group Management"
                    .LogEvent = "Location Groups was Exported to Access: " & strAccessFileToOpen & ControlChars.CrLf & " (" & strGroupNameSelected & ")"
                End With
                ' A log entry is written only on a successful export; it records the target file
                ' and, on a new line, the group name.
                InsertLogItem(LogItem)
            End If

        Catch ex As Exception
            ' Inside a Catch, Err is filled from the caught exception, so Err.Description and
            ' Err.Number describe the failure.
            MessageBox.Show("Could not export the library as Access table" & vbCrLf & Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'rev. 4.0.3513
    Private Sub cmnuShowLocTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuShowLocTable.Click
        Try
            ' The primary key field is element 1 of astrReservedFieldTranslated_tblLocation; the
            ' well handler uses the same key field with a different table.
            Me.OpenGroupWithTableHandler(gTLOCATION, astrReservedFieldTranslated_tblLocation(1))
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub OpenGroupWithTableHandler(ByVal strGivenTableName As String, ByVal strGivenPrimaryFieldName As String)
        Try
            Dim strDataSetPath As String, strEntireGroupName As String
            Dim strEntireGroupPath As String
            strDataSetPath = ""
            strEntireGroupName = ""
            strEntireGroupPath = ""

            Dim iSelectedItemIndex As Integer, i As Integer
            ' The group is matched on both name and path, ignoring case. The index found is used
            ' for both aGroupListMeta and aAllLocationGroupList, so those lists must stay in the
            ' same order.
            iSelectedItemIndex = -1
            For i = 0 To Me.aGroupListMeta.Count - 1
                If Me.aGroupListMeta.Item(i).GroupListName.ToLower = Me.treShowAll.SelectedNode.Text.ToLower AndAlso _
                    Me.aGroupListMeta.Item(i).GroupListPath.ToLower = Me.treShowAll.SelectedNode.Tag.ToString.ToLower Then
                    iSelectedItemIndex = i
                    Exit For
                End If
            Next
            If iSelectedItemIndex = -1 Then Exit Sub

            ' The group's stored DataSetPath decides below which database the dialog opens and
            ' through which route.
            strDataSetPath = Me.aGroupListMeta.Item(iSelectedItemIndex).DataSetPath.ToString
            strEntireGroupName = Me.treShowAll.SelectedNode.Text
            strEntireGroupPath = Me.treShowAll.SelectedNode.Tag.ToString

            ' True sends the request through the Access route. It turns False when the data must
            ' be reached through the general dataset route instead, which happens for a SQL source
            ' or a non-Access current database.
            Dim bCurrentWorkingOnDatabase As Boolean = True

            ' Example: a path containing "@" that differs from ProjectCurrentSelectedDB stops with
            ' a message. The same path, equal to it, keeps the path and switches to the general
            ' route.
            If InStr(strDataSetPath, "@", CompareMethod.Text) > 0 Then
                'it indicates that the dataset SQL statement has variable(s) which represents a sql database
                If strDataSetPath <> modSystem.MyProject.ProjectCurrentSelectedDB.ToString Then
                    MessageBox.Show("The Original data source of location group " & strEntireGroupName & vbCrLf & " (" & strEntireGroupPath & ") " & _
                                    vbCrLf & vbCrLf & _
                                    "is a SQL database (" & strDataSetPath & "), " & _
                                    "please select it as the current working on database and try again.", g_objPublic.EPI_PRODUCTNAME, _
                                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    'As it is a SQL database, it is connected already to the current working on database
                    bCurrentWorkingOnDatabase = False
                End If

            ElseIf System.IO.File.Exists(strDataSetPath) Then
                'As it is an Access database
                If strDataSetPath <> modSystem.MyProject.ProjectCurrentSelectedDB.ToString Then
                    ' Two options are offered; only option 2 changes anything. Option 1 keeps the
                    ' group's own Access file and the Access route. The Using block disposes the
                    ' option form on every exit, including the early Exit Sub on cancel.
                    Using frmOption As New frmAskForUserOptions
                    With frmOption
                        .UserShowCheckBox = False
                        .UserTotalOptions = 2
                        .UserOptionIndex = 0

                        .UserOptionText1 = "Open Data Source file: " & strDataSetPath
                        .UserOptionText2 = "Open Current Working on Database file: " & modSystem.MyProject.ProjectCurrentSelectedDB
                        .ShowDialog()
                    End With
                    If frmOption.UserCanceled Then Exit Sub

                    ' Option 2 retargets to the current database. An Access project supplies its
                    ' file path and keeps the Access route; otherwise the SQL connection string is
                    ' used and the general route is chosen.
                    If frmOption.UserOptionIndex = 2 Then
                        If modSystem.MyProject.ProjectCurrentSelectedDBTypeIndex = meDatabaseType.AccessDB Then
                            strDataSetPath = modSystem.MyProject.ProjectCurrentSelectedDB.ToString
                        Else
                            strDataSetPath = modSystem.MyProject.ProjectCurrentSelectedSqlDB.ConnectionString
                            bCurrentWorkingOnDatabase = False
                        End If
                    End If
                    End Using

                End If
            Else
                'this database doesn't exist anymore
                strDataSetPath = modSystem.MyProject.ProjectCurrentSelectedDB.ToString
                ' With the original file gone, the current database is used. The route follows its
                ' type: the Access route for an Access project, else the general route.
                bCurrentWorkingOnDatabase = (modSystem.MyProject.ProjectCurrentSelectedDBTypeIndex = meDatabaseType.AccessDB)
            End If

            'Generating the list of field name as ValidValueList object
            Dim aFieldList As New ArrayList
            Dim iField As Integer, tmpVVL As EltaTix.clsValidValueList
            'This new dataset is based on a table
            For iField = 0 To Me.aAllLocationGroupList.Item(iSelectedItemIndex).Count - 1
                ' Each group item becomes one valid-value entry holding table, key field and item
                ' text. For example, a group of 3 location IDs gives 3 entries that the dialog
                ' uses as the selection.
                tmpVVL = New EltaTix.clsValidValueList(strGivenTableName, strGivenPrimaryFieldName, _
                                                                Me.aAllLocationGroupList.Item(iSelectedItemIndex).Item(iField).ToString)
                aFieldList.Add(tmpVVL)
            Next

            ' The Access route is taken whenever the project database is Access, even if the flag
            ' was cleared. The general route is used only for a non-Access project with the flag
            ' False.
            If modSystem.MyProject.ProjectCurrentSelectedDBTypeIndex = meDatabaseType.AccessDB OrElse bCurrentWorkingOnDatabase Then
                Me.OpenGroupWithSelectedTableInAccess(strDataSetPath, strGivenTableName, strGivenPrimaryFieldName, aFieldList)
            Else
                Me.OpenGroupWithSelectedTableGeneral(modSystem.MyProject.ProjectCurrentSelectedDBTypeIndex, strDataSetPath, strGivenTableName, strGivenPrimaryFieldName, aFieldList)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub OpenGroupWithSelectedTableInAccess(ByVal strGivenDatabasePath As String, ByVal strGivenTableName As String, _
                                                   ByVal strGivenPrimarykeyFieldName As String, _
                                                   ByVal aFieldListAsVVL As ArrayList)
        Try
            ' The dialog is modal and reads the database straight from the given path.
            ' UserMadeChanges is read before Dispose, since the form's state is not used after
            ' disposal.
            Dim frmLocationGroup As New frmGenericDataCheckerWithGroup
            With frmLocationGroup
                .CurrentWorkingOnDatabasePath = strGivenDatabasePath
                .InputDataTableName = strGivenTableName
                .FieldAsPrimaryKey = strGivenPrimarykeyFieldName
                .MemoToSave = ""
                .UserGroupSelectionAsVVL = aFieldListAsVVL
                .ShowDialog()
            End With

            Dim bCurrentTreeNeedToBeUpdated As Boolean
            bCurrentTreeNeedToBeUpdated = frmLocationGroup.UserMadeChanges
            frmLocationGroup.Dispose()
            Exit Sub

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub OpenGroupWithSelectedTableGeneral(ByVal intGivenDbTypeIndex As Integer, ByVal strGivenDbConnectionString As String, ByVal strGivenTableName As String, _
                                                   ByVal strGivenPrimarykeyFieldName As String, _
                                                   ByVal aFieldListAsVVL As ArrayList)
        Try
            ' The dialog gets a dataset initialized from modSystem.MyProject, so it works against
            ' the project's current database settings.
            Dim objEpiGeneralDataset As New EltaTix.clsEpiphinyDataset
            InitializeEpiDatasetByEpiProject(objEpiGeneralDataset, modSystem.MyProject)
            Dim frmLocationGroup As New frmGenericDataCheckerWithGroup
            With frmLocationGroup
                .SelectedDataset = objEpiGeneralDataset
                .InputDataTableName = strGivenTableName
                .FieldAsPrimaryKey = strGivenPrimarykeyFieldName
                .MemoToSave = ""
                .UserGroupSelectionAsVVL = aFieldListAsVVL
                .ShowDialog()
            End With

            Dim bCurrentTreeNeedToBeUpdated As Boolean
            bCurrentTreeNeedToBeUpdated = frmLocationGroup.UserMadeChanges
            frmLocationGroup.Dispose()
            Exit Sub

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuShowLocTableWell_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuShowLocTableWell.Click
        Try
            ' The well table is opened with the same location key field, element 1 of the location
            ' reserved names.
            Me.OpenGroupWithTableHandler("tWell", astrReservedFieldTranslated_tblLocation(1))
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuShowLayerTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuShowLayerTable.Click
        Try
            Dim strTableName As String = gTLAYER
            ' The table opened is tBoringLog, keyed by element 1 of the layer reserved field
            ' names.
            strTableName = "tBoringLog"
            Me.OpenGroupWithTableHandler(strTableName, astrReservedFieldTranslated_tblLayer(1))
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
End Namespace
