' Sets up the right-click menu for one dataset in the tree. When the menu pops up, the selected
' node's text is treated as a database path and looked up in aExistingDatasetMeta. The path of its
' sibling .cfg file and five configuration template paths then set the text and enabled state of
' the menu items. The full-path and folder click handlers only pass a menu item's text to
' Process.Start, so they depend on Popup having written those texts first. Errors are shown in a
' message box, and a separate routine opens a table-picking dialog against an Oracle connection.
Imports System
Imports System.IO
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports EltaTix.clsSharedMethods


Namespace EPIPHINY
Partial Public Class frmProjectPanelGeneral
    Inherits SYS_frmEmptyPanel


#Region "control menu"


    ''' <summary>
    ''' Walks the list in order and compares each whole path after ToLower, so "C:\Data\Site.MDB"
    ''' matches an entry stored as "c:\data\site.mdb". It returns False only for an empty path or an
    ''' exception. When nothing matches it still returns True and leaves the index at -1, so callers
    ''' must check both the result and the index.
    ''' </summary>
    Private Function FindSelectedAccessDatabaseIndex(ByRef intReturnIndex As Integer, ByVal strGivenDbPath As String) As Boolean
        Try

            If Len(strGivenDbPath) = 0 Then Return False
            ' This reset comes after the empty-path test, so an empty path leaves the caller's
            ' variable as it was.
            intReturnIndex = -1
            For i As Integer = 0 To aExistingDatasetMeta.Count - 1 Step 1
                If strGivenDbPath.ToLower = aExistingDatasetMeta(i).DatasetPath.ToLower Then
                    intReturnIndex = i
                    Return True
                End If

            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Private Sub ctxSingleDatasetOptions_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxSingleDatasetOptions.Popup
        Try

            Dim strSelectedDbPath As String
            If treShowAll.SelectedNode Is Nothing Then Exit Sub
            If Len(treShowAll.SelectedNode.Text) = 0 Then Exit Sub
            strSelectedDbPath = treShowAll.SelectedNode.Text
            ' Starts at -1 because the lookup does not touch this value for an empty path.
            Dim intDatasetIndex As Integer = -1
            If Not FindSelectedAccessDatabaseIndex(intDatasetIndex, strSelectedDbPath) Then Exit Sub
            ' A True result with -1 means the path is not in the list. Leaving here keeps the menu
            ' exactly as the previous popup left it.
            If intDatasetIndex = -1 Then Exit Sub
            Dim strParentDirectory As String = Path.GetDirectoryName(strSelectedDbPath)
            ' The meta file must sit beside the database with the same base name. For example,
            ' C:\Data\Site.mdb gives C:\Data\Site.cfg.
            Dim strMetaFullPath As String = strParentDirectory & "\" & Path.GetFileNameWithoutExtension(strSelectedDbPath) & ".cfg"

            If File.Exists(strMetaFullPath) Then
                cmnuMetaPath.Text = Path.GetFileNameWithoutExtension(strSelectedDbPath) & ".cfg"
                cmnuTfdFilePath_Meta.Enabled = True
                cmnuViewFileMeta.Enabled = True
                cmnuTfdFileFullPath_Meta.Text = strMetaFullPath
                cmnuTfdFolder_Meta.Text = strParentDirectory
            Else
                ' Clears the meta texts so this menu never shows or opens the previous dataset's
                ' .cfg paths.
                cmnuMetaPath.Text = "MetaPath"
                cmnuTfdFilePath_Meta.Enabled = False
                cmnuViewFileMeta.Enabled = False
                cmnuTfdFileFullPath_Meta.Text = ""
                cmnuTfdFolder_Meta.Text = ""
            End If

            ' A new clsDataset is filled from the stored entry, and only this instance is passed
            ' to CheckAndSetCurrentAccessDatasetConfig and read below.
            Dim clsTempDataset As New clsDataset
            clsTempDataset.CopyDataSetPropertiesFrom(aExistingDatasetMeta(intDatasetIndex))
            If Not clsTempDataset.DatasetFlag Then
                Me.CheckAndSetCurrentAccessDatasetConfig(strSelectedDbPath, clsTempDataset)
            End If

                ' The Len check keeps an empty template path away from File.Exists and
                ' Path.GetDirectoryName. These texts are what the full-path and folder click
                ' handlers later open.
                If Len(clsTempDataset.DataConfigurationTemplate) > 0 AndAlso File.Exists(clsTempDataset.DataConfigurationTemplate) Then
                    cmnuTfdFileFullPath_Data.Text = clsTempDataset.DataConfigurationTemplate
                    cmnuTfdFolder_Data.Text = Path.GetDirectoryName(clsTempDataset.DataConfigurationTemplate)

                End If
                If Len(clsTempDataset.LocationConfigurationTemplate) > 0 AndAlso File.Exists(clsTempDataset.LocationConfigurationTemplate) Then
                    cmnuTfdFileFullPath_loc.Text = clsTempDataset.LocationConfigurationTemplate
                    cmnuTfdFolder_loc.Text = Path.GetDirectoryName(clsTempDataset.LocationConfigurationTemplate)
                End If
                If Len(clsTempDataset.LayerConfigurationTemplate) > 0 AndAlso File.Exists(clsTempDataset.LayerConfigurationTemplate) Then
                    cmnuTfdFileFullPath_layer.Text = clsTempDataset.LayerConfigurationTemplate
                    cmnuTfdFolder_layer.Text = Path.GetDirectoryName(clsTempDataset.LayerConfigurationTemplate)
                End If
                If Len(clsTempDataset.LimitsConfigurationTemplate) > 0 AndAlso File.Exists(clsTempDataset.LimitsConfigurationTemplate) Then
                    cmnuTfdFileFullPath_Limits.Text = clsTempDataset.LimitsConfigurationTemplate
                    cmnuTfdFolder_Limits.Text = Path.GetDirectoryName(clsTempDataset.LimitsConfigurationTemplate)
                End If
                If Len(clsTempDataset.VVLConfigurationTemplate) > 0 AndAlso File.Exists(clsTempDataset.VVLConfigurationTemplate) Then
                    cmnuTfdFileFullPath_VVL.Text = clsTempDataset.VVLConfigurationTemplate
                    cmnuTfdFolder_VVL.Text = Path.GetDirectoryName(clsTempDataset.VVLConfigurationTemplate)
                End If

            ' File.Exists returns False for an empty or Nothing path, so an unset template
            ' disables its items. The path item and its view item always share the same test.
            If Not File.Exists(clsTempDataset.DataConfigurationTemplate) Then
                cmnuTfdFilePath_Data.Enabled = False
                cmnuViewFile_Data.Enabled = False
            Else
                cmnuTfdFilePath_Data.Enabled = True
                cmnuViewFile_Data.Enabled = True
            End If
            If Not File.Exists(clsTempDataset.LocationConfigurationTemplate) Then
                cmnuTfdFilePath_loc.Enabled = False
                cmnuViewFile_Loc.Enabled = False
            Else
                cmnuTfdFilePath_loc.Enabled = True
                cmnuViewFile_Loc.Enabled = True
            End If
            If Not File.Exists(clsTempDataset.LayerConfigurationTemplate) Then
                cmnuTfdFilePath_Layer.Enabled = False
                cmnuViewFile_Layer.Enabled = False
            Else
                cmnuTfdFilePath_Layer.Enabled = True
                cmnuViewFile_Layer.Enabled = True
            End If
            If Not File.Exists(clsTempDataset.LimitsConfigurationTemplate) Then
                cmnuTfdFilePath_Limits.Enabled = False
                cmnuViewFile_Limits.Enabled = False
            Else
                cmnuTfdFilePath_Limits.Enabled = True
                cmnuViewFile_Limits.Enabled = True
            End If
            If Not File.Exists(clsTempDataset.VVLConfigurationTemplate) Then
                cmnuTfdFilePath_VVLs.Enabled = False
                cmnuViewFile_VVL.Enabled = False
            Else
                cmnuTfdFilePath_VVLs.Enabled = True
                cmnuViewFile_VVL.Enabled = True
            End If


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuViewFile_Loc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuViewFile_Loc.Click
        Try


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' One handler serves all five full-path items. It reads the sender's Text late-bound, so
    ''' sender must be a menu item whose Text Popup set to a file path. Process.Start then opens
    ''' that file with the shell's associated application.
    ''' </summary>
    Private Sub cmnuTfdFileFullPath_loc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuTfdFileFullPath_loc.Click, cmnuTfdFileFullPath_Data.Click, cmnuTfdFileFullPath_layer.Click, cmnuTfdFileFullPath_Limits.Click, cmnuTfdFileFullPath_VVL.Click
        Try
            Dim strTempPath As String = sender.text.ToString
            Process.Start(strTempPath)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Like the full-path handler, but the Text holds a folder path, which the shell opens as a
    ''' folder.
    ''' </summary>
    Private Sub cmnuTfdFolder_Data_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuTfdFolder_loc.Click, cmnuTfdFolder_Data.Click, cmnuTfdFolder_layer.Click, cmnuTfdFolder_Limits.Click, cmnuTfdFolder_VVL.Click
        Try
            Dim strTempPath As String = sender.text.ToString
            Process.Start(strTempPath)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub



    ''' <summary>
    ''' Builds a fixed Oracle OLE DB connection string and shows the ValiTest dialog modally.
    ''' NeedPickTableWhenLeave is set to False, and nothing is read back from the dialog afterwards.
    ''' </summary>
    Private Sub testOracle()

        Try
            Dim strSqlConnStringTest As String = "Provider =OraOLEDB.Oracle;" & _
                "Data Source=(DESCRIPTION=(ADDRESS_LIST=(ADDRESS=(PROTOCOL=TCP)(HOST=dbserver.example)(PORT=1521)))(CONNECT_DATA=(SERVER=DEDICATED)(SERVICE_NAME=XE)));" & _
                "User Id=appuser;Password=<password>;OLEDB.NET =True"
            Dim WiToolShedDialog As New ValiTest.frmOpenSQLAndSelectTable
            WiToolShedDialog.SQLConnection = strSqlConnStringTest
            WiToolShedDialog.NeedPickTableWhenLeave = False
            WiToolShedDialog.ConnectionTypeIndex = meDatabaseType.OracleDB
            WiToolShedDialog.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


#End Region

End Class
End Namespace
