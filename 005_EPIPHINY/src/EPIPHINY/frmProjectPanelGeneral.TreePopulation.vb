' Loads the project's dataset metadata and connection metadata from their template files and shows
' them in the tree view treShowAll. Access datasets go under the first child of the first root,
' and SQL Server, MySQL and Oracle connections go under the second, third and fourth children.
' Load calls ReadMetaDataSetInfoAndPopulateTreeView, which first calls a copy routine for any
' missing file, then fills aExistingDatasetMeta and aExistingSqlConnectionMeta, then has
' PopulateTreeNode rebuild each branch from those lists. Mouse handling selects the node under the
' cursor, opens it on a double-click, and on a right-click picks a context menu from the node's
' text or its parent's text. The flag blnRootNodeDoubleClick cancels only the next expand or
' collapse.
Imports System.IO
Imports EltaTix

Namespace EPIPHINY
Partial Public Class frmProjectPanelGeneral
    Inherits SYS_frmEmptyPanel

    ''' <summary>
    ''' Does nothing on activation, so the tree is filled once at Load and again only when
    ''' ReadMetaDataSetInfoAndPopulateTreeView is called directly.
    ''' </summary>
    Private Sub frmProjectPanelGeneral_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

    End Sub

    Private Sub frmProjectPanelGeneral_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ReadMetaDataSetInfoAndPopulateTreeView()
        Catch ex As Exception
            ' Err is set from the caught exception, so Description and Number describe the failure
            ' that escaped the read.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the list object itself, so a caller that changes it changes what this form holds and
    ''' shows after the next repopulation.
    ''' </summary>
    Public ReadOnly Property ExistingDatasetMeta() As ArrayList
        Get
            Return aExistingDatasetMeta
        End Get
    End Property


    ''' <summary>
    ''' Returns True only when both files have been read and the tree has been rebuilt. A failed
    ''' step returns False early. An exception shows a message and falls through to the function's
    ''' default result of False.
    ''' </summary>
    Public Function ReadMetaDataSetInfoAndPopulateTreeView() As Boolean
        Try
            ' If the dataset template is missing, the copy routine runs first, and a False result
            ' from it stops everything before any list is read.
            If Not File.Exists(MyProject.MetaDatasetTemplate) Then
                If Not MakeCopyFromLatestTemplate_DatasetMeta(MyProject.MetaDatasetTemplate) Then Return False
            End If

            ' A failed read returns before the connection list is cleared, so the connection
            ' branches keep their earlier content.
            If Not ReadMetaDataSetInfoAndPopulateArrayList(MyProject.MetaDatasetTemplate, aExistingDatasetMeta) Then
                Return False
            End If

            'Read connection info from template files
            aExistingSqlConnectionMeta.Clear()


            ' Connection.xml sits in the dataset's directory. The connection list was just
            ' cleared, so entries from an earlier call are not carried into this read.
            strSqlTemplatePath = MyProject.DirectoryOfMetaDataset & "\Connection.xml"
            If Not File.Exists(strSqlTemplatePath) Then
                If Not objTempAction.MakeCopyFromTemplate_Connection(strSqlTemplatePath) Then Return False
            End If
            'Read template file and populate collection
            If Not objTempAction.ReadTemplateAndPopulateArrayList_Connection(strSqlTemplatePath, aExistingSqlConnectionMeta) Then Return False
            ' The tree is rebuilt only after both lists were read successfully.
            PopulateTreeNode()
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function


    ''' <summary>
    ''' Rebuilds the four branches in order. Each one clears its own children and reports its own
    ''' errors, so the outer catch drops silently anything that escapes those handlers.
    ''' </summary>
    Private Sub PopulateTreeNode()

        Try
            PopulateTreeNodeWithAccessCollection()
            PopulateTreeNodeWithSqlServerCollection()
            PopulateTreeNodeWithMySQLCollection()
            PopulateTreeNodeWithOracleCollection()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub PopulateTreeNodeWithAccessCollection()
        Dim i As Integer
        Try
            ' Clearing first keeps a repeated population from duplicating entries. With an empty
            ' list the branch stays empty and ExpandAll is skipped.
            treShowAll.Nodes.Item(0).Nodes.Item(0).Nodes.Clear()

            If aExistingDatasetMeta.Count = 0 Then Exit Sub

            For i = 0 To aExistingDatasetMeta.Count - 1
                treShowAll.Nodes.Item(0).Nodes.Item(0).Nodes.Add(aExistingDatasetMeta.Item(i).DatasetPath)
                ' LastNode is the node just added. The default dataset is shown red with images 2
                ' and 3, and every other dataset black with images 4 and 5.
                If aExistingDatasetMeta.Item(i).DatasetAsDefault Then
                    treShowAll.Nodes.Item(0).Nodes.Item(0).LastNode.ForeColor = Color.Red
                    treShowAll.Nodes.Item(0).Nodes.Item(0).LastNode.ImageIndex = 2
                    treShowAll.Nodes.Item(0).Nodes.Item(0).LastNode.SelectedImageIndex = 3
                Else
                    treShowAll.Nodes.Item(0).Nodes.Item(0).LastNode.ForeColor = Color.Black
                    treShowAll.Nodes.Item(0).Nodes.Item(0).LastNode.ImageIndex = 4
                    treShowAll.Nodes.Item(0).Nodes.Item(0).LastNode.SelectedImageIndex = 5
                End If
            Next i
            treShowAll.ExpandAll()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the second branch with connections of type 1. It uses the same red and black image
    ''' scheme as the Access branch, keyed on UseAsCurrent.
    ''' </summary>
    Private Sub PopulateTreeNodeWithSqlServerCollection()
        Dim i As Integer
        Try
            treShowAll.Nodes.Item(0).Nodes.Item(1).Nodes.Clear()
            If aExistingSqlConnectionMeta.Count = 0 Then Exit Sub

            For i = 0 To aExistingSqlConnectionMeta.Count - 1
                ' By De Morgan this is ConnectionTypeIndex = 1 AndAlso SystemFlag. A type 1 entry
                ' with SystemFlag False is skipped, and a type 2 entry with SystemFlag True is
                ' left for the MySQL branch.
                If Not (aExistingSqlConnectionMeta.Item(i).ConnectionTypeIndex <> 1 OrElse _
                 Not aExistingSqlConnectionMeta.Item(i).SystemFlag) Then
                    treShowAll.Nodes.Item(0).Nodes.Item(1).Nodes.Add(aExistingSqlConnectionMeta.Item(i).ConnectionName)
                    If aExistingSqlConnectionMeta.Item(i).UseAsCurrent = True Then
                        treShowAll.Nodes.Item(0).Nodes.Item(1).LastNode.ForeColor = Color.Red
                        treShowAll.Nodes.Item(0).Nodes.Item(1).LastNode.ImageIndex = 2
                        treShowAll.Nodes.Item(0).Nodes.Item(1).LastNode.SelectedImageIndex = 3
                    Else
                        treShowAll.Nodes.Item(0).Nodes.Item(1).LastNode.ForeColor = Color.Black
                        treShowAll.Nodes.Item(0).Nodes.Item(1).LastNode.ImageIndex = 4
                        treShowAll.Nodes.Item(0).Nodes.Item(1).LastNode.SelectedImageIndex = 5
                    End If
                End If
            Next i
            treShowAll.ExpandAll()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    ''' <summary>
    ''' Same as the SQL Server branch, but for type 2 entries under the third child.
    ''' </summary>
    Private Sub PopulateTreeNodeWithMySQLCollection()
        Dim i As Integer
        Try
            treShowAll.Nodes.Item(0).Nodes.Item(2).Nodes.Clear()
            If aExistingSqlConnectionMeta.Count = 0 Then Exit Sub

            For i = 0 To aExistingSqlConnectionMeta.Count - 1
                ' Adds only entries with ConnectionTypeIndex = 2 and SystemFlag True.
                If Not (aExistingSqlConnectionMeta.Item(i).ConnectionTypeIndex <> 2 OrElse _
                 Not aExistingSqlConnectionMeta.Item(i).SystemFlag) Then
                    treShowAll.Nodes.Item(0).Nodes.Item(2).Nodes.Add(aExistingSqlConnectionMeta.Item(i).ConnectionName)
                    If aExistingSqlConnectionMeta.Item(i).UseAsCurrent = True Then
                        treShowAll.Nodes.Item(0).Nodes.Item(2).LastNode.ForeColor = Color.Red
                        treShowAll.Nodes.Item(0).Nodes.Item(2).LastNode.ImageIndex = 2

                        treShowAll.Nodes.Item(0).Nodes.Item(2).LastNode.SelectedImageIndex = 3
                    Else
                        treShowAll.Nodes.Item(0).Nodes.Item(2).LastNode.ForeColor = Color.Black
                        treShowAll.Nodes.Item(0).Nodes.Item(2).LastNode.ImageIndex = 4
                        treShowAll.Nodes.Item(0).Nodes.Item(2).LastNode.SelectedImageIndex = 5
                    End If
                End If
            Next i

            treShowAll.ExpandAll()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub


    ''' <summary>
    ''' Same as the SQL Server branch, but for type 3 entries under the fourth child.
    ''' </summary>
    Private Sub PopulateTreeNodeWithOracleCollection()
        Dim i As Integer
        Try
            treShowAll.Nodes.Item(0).Nodes.Item(3).Nodes.Clear()
            If aExistingSqlConnectionMeta.Count = 0 Then Exit Sub

            For i = 0 To aExistingSqlConnectionMeta.Count - 1
                ' Adds only entries with ConnectionTypeIndex = 3 and SystemFlag True.
                If Not (aExistingSqlConnectionMeta.Item(i).ConnectionTypeIndex <> 3 OrElse _
                 Not aExistingSqlConnectionMeta.Item(i).SystemFlag) Then
                    treShowAll.Nodes.Item(0).Nodes.Item(3).Nodes.Add(aExistingSqlConnectionMeta.Item(i).ConnectionName)
                    If aExistingSqlConnectionMeta.Item(i).UseAsCurrent = True Then
                        treShowAll.Nodes.Item(0).Nodes.Item(3).LastNode.ForeColor = Color.Red
                        treShowAll.Nodes.Item(0).Nodes.Item(3).LastNode.ImageIndex = 2

                        treShowAll.Nodes.Item(0).Nodes.Item(3).LastNode.SelectedImageIndex = 3
                    Else
                        treShowAll.Nodes.Item(0).Nodes.Item(3).LastNode.ForeColor = Color.Black
                        treShowAll.Nodes.Item(0).Nodes.Item(3).LastNode.ImageIndex = 4
                        treShowAll.Nodes.Item(0).Nodes.Item(3).LastNode.SelectedImageIndex = 5
                    End If
                End If
            Next i
            ' ExpandAll opens the whole tree, not just this branch.
            treShowAll.ExpandAll()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Picks the action from the click count, the button and the clicked node's position in the
    ''' tree.
    ''' </summary>
    Private Sub treShowAll_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles treShowAll.MouseDown
        Dim X As Integer
        Dim Y As Integer
        Try
            treShowAll.Focus()
            ' Selecting the node under the cursor lets right-click menus act on it. GetNodeAt
            ' gives Nothing over empty space, which the right-click branch checks for.
            treShowAll.SelectedNode = treShowAll.GetNodeAt(e.X, e.Y)

            ' A double-click opens the selection with any button and returns before the
            ' right-click menus are considered.
            If e.Clicks = 2 Then
                OpenSelectedMDB()
                Exit Sub
            End If

            If e.Button = Windows.Forms.MouseButtons.Right Then

                If treShowAll.SelectedNode Is Nothing Then Exit Sub
                ' The menu is placed just past the node's right edge but no further than Width -
                ' 100. For example, with Width 400 and node bounds X 350 and width 80, X =
                ' Min(300, 430) = 300.
                X = Math.Min(Me.Width - 100, treShowAll.SelectedNode.Bounds.X + treShowAll.SelectedNode.Bounds.Width)
                Y = treShowAll.SelectedNode.Bounds.Y + treShowAll.SelectedNode.Bounds.Height

                ' Among root nodes, only "User" gets a menu.
                If treShowAll.SelectedNode.Parent Is Nothing Then
                    If treShowAll.SelectedNode.Text = "User" Then
                        ctxUserOptions.Show(treShowAll, New Point(X + 1, Y + 1))
                    End If
                    Exit Sub
                Else
                    ' Category nodes under "Database" get a menu for the whole category, chosen by
                    ' the node's text.
                    If treShowAll.SelectedNode.Parent.Text = "Database" Then
                        Select Case treShowAll.SelectedNode.Text
                            Case "Access Database"
                                ' These two items are switched off here and back on for single
                                ' Access entries below, so their state depends on which node was
                                ' right-clicked last.
                                cmnuRemove.Enabled = False
                                cmnuUseAsCurrent_Access.Enabled = False
                                ctxMetaDatasetOptions.Show(treShowAll, New Point(X + 1, Y + 1))
                            Case "SQL Server Database"
                                ctxSqlServerMeta.Show(treShowAll, New Point(X + 1, Y + 1))
                            Case "MySQL Database"
                                ctxMySQLMeta.Show(treShowAll, New Point(X + 1, Y + 1))
                            Case "Oracle Database"
                                ctxOracleMeta.Show(treShowAll, New Point(X + 1, Y + 1))
                            ' The project portal category and any unknown category get no menu.
                            Case "Project Portal Database"
                                Exit Sub
                            Case Else
                                Exit Sub
                        End Select
                    Else
                        ' Single entries are matched by their parent's text. The checks are
                        ' separate Ifs, but only one parent text can match.
                        If treShowAll.SelectedNode.Parent.Text = "Access Database" Then
                            cmnuRemove.Enabled = True
                            cmnuUseAsCurrent_Access.Enabled = True
                            ctxSingleDatasetOptions.Show(treShowAll, New Point(X + 1, Y + 1))
                        End If
                        If treShowAll.SelectedNode.Parent.Text = "SQL Server Database" Then
                            ctxSingleSqlOptions.Show(treShowAll, New Point(X + 1, Y + 1))
                        End If
                        If treShowAll.SelectedNode.Parent.Text = "MySQL Database" Then
                            ctxSingleMySQLOptions.Show(treShowAll, New Point(X + 1, Y + 1))
                        End If
                        If treShowAll.SelectedNode.Parent.Text = "Oracle Database" Then
                            ctxSingleOracleOptions.Show(treShowAll, New Point(X + 1, Y + 1))
                        End If
                        If treShowAll.SelectedNode.Parent.Text = "Project Portal Database" Then
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' blnRootNodeDoubleClick is set elsewhere. It cancels one expand and is then reset, so only
    ''' the next expand or collapse is blocked.
    ''' </summary>
    Private Sub treShowAll_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles treShowAll.BeforeExpand
        Try
            If blnRootNodeDoubleClick Then
                e.Cancel = True
                blnRootNodeDoubleClick = False
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shares the flag with BeforeExpand, so whichever of the two events fires first consumes it.
    ''' </summary>
    Private Sub treShowAll_BeforeCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles treShowAll.BeforeCollapse
        Try
            If blnRootNodeDoubleClick Then
                e.Cancel = True
                blnRootNodeDoubleClick = False
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Before the menu opens, two of its items are relabeled with the template's full path and its
    ''' folder. Errors are ignored, so the menu still opens.
    ''' </summary>
    Private Sub ctxMetaDatasetOptions_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxMetaDatasetOptions.Popup
        Try
            cmnuFullPathMeta.Text = MyProject.MetaDatasetTemplate
            ' GetDirectoryName drops the file name and keeps the containing folder path.
            cmnuFullPathMetaFolder.Text = Path.GetDirectoryName(MyProject.MetaDatasetTemplate)
        Catch ex As Exception
        End Try

    End Sub

End Class
End Namespace
