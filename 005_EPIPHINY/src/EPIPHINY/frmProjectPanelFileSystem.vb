' Shows the files in a project's metadata folders and in the application's worklog and temp
' folders as a tree, and lets the user open a file, open its folder or delete it.
' PopulateAllTemplates finds category nodes by position, so the tree must already hold a Project
' branch with seven children and a second root with two children; ResetTreeAll rebuilds that
' layout for a refresh. Each file node's text is the file's full path. Every open, popup and
' delete action first goes through GetSelectedNodeAsFilePath, which accepts only nodes two levels
' below a root. Errors are shown in a message box and are not rethrown.
Imports System.IO
Namespace EPIPHINY
Public Class frmProjectPanelFileSystem
    Inherits SYS_frmEmptyPanel

    ''' <summary>
    ''' The tree is filled without calling ResetTreeAll first, so the category layout from the
    ''' designer must already match the indexes PopulateAllTemplates uses.
    ''' </summary>
    Private Sub frmProjectPanelFileSystem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Call PopulateAllTemplates()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the tree and rebuilds the empty category layout, so that a refresh does not add file
    ''' nodes a second time under the old ones.
    ''' </summary>
    Private Sub ResetTreeAll()
        Try
            treAll.Nodes.Clear()

            ' The order of the children is the contract with PopulateAllTemplates: under Project,
            ' Database through WorkLog are indexes 0 to 6; under the second root, whose text is
            ' the product name, WorkLog is 0 and Temp is 1. Reordering or inserting a node here
            ' moves files into the wrong category.
            treAll.Nodes.AddRange(New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Project", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Database"), New System.Windows.Forms.TreeNode("Parameters"), New System.Windows.Forms.TreeNode("Locations"), New System.Windows.Forms.TreeNode("SampleDates"), New System.Windows.Forms.TreeNode("Standards"), New System.Windows.Forms.TreeNode("UIPreferences"), New System.Windows.Forms.TreeNode("WorkLog")}), New System.Windows.Forms.TreeNode(g_objPublic.EPI_PRODUCTNAME, New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("WorkLog"), New System.Windows.Forms.TreeNode("Temp")})})

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Adds one node per file, with the full path as its text, under the matching category.
    ''' Subfolders are not searched, and a category whose folder is missing is skipped without a
    ''' message. If any folder read throws, the categories not yet reached stay empty.
    ''' </summary>
    Private Sub PopulateAllTemplates()
        Dim i As Integer
        Dim strAllFiles() As String
        Dim strAllWorklogs() As String
        Dim strAllParameters() As String
        Dim strAllLocations() As String
        Dim strAllSampledates() As String
        Dim strAllLimits() As String
        Dim strAllUIStates() As String
        Dim strAllTemps() As String
        Try
            If Directory.Exists(MyProject.DirectoryOfMetaDataset) = True Then

                ' The same array serves both passes below, so the main file and the other files
                ' come from one folder listing.
                strAllFiles = Directory.GetFiles(MyProject.DirectoryOfMetaDataset)

                ' The first pass puts the folder's main metadata file at the top of its category
                ' in red, whatever position GetFiles gives it. The name test ignores case, so
                ' "metadataset.xml" also matches.
                For i = 0 To strAllFiles.Length - 1
                    If Path.GetFileName(strAllFiles(i)).ToUpper = "MetaDataset.xml".ToUpper Then
                        treAll.Nodes(0).Nodes(0).Nodes.Add(strAllFiles(i))
                        treAll.Nodes(0).Nodes(0).LastNode.ForeColor = Color.Red
                        Exit For
                    End If
                Next

                ' The second pass adds every other file in GetFiles order and skips the main file
                ' so it is not listed twice. For example, "metadataset.xml", "a.mdb" and
                ' "notes.txt" give a red first node, then "a.mdb" in blue, then "notes.txt" in the
                ' default colour.
                For i = 0 To strAllFiles.Length - 1
                    If Path.GetFileName(strAllFiles(i)).ToUpper = "MetaDataset.xml".ToUpper Then
                        Continue For
                    End If
                    treAll.Nodes(0).Nodes(0).Nodes.Add(strAllFiles(i))

                    ' Database files (.mdb, any case) are marked in blue. Only the Database
                    ' category gets this colouring.
                    If Path.GetExtension(strAllFiles(i)).ToUpper = ".mdb".ToUpper Then
                        treAll.Nodes(0).Nodes(0).LastNode.ForeColor = Color.Blue
                    End If

                Next
            End If
            If Directory.Exists(MyProject.DirectoryOfMetaParameter) = True Then

                strAllParameters = Directory.GetFiles(MyProject.DirectoryOfMetaParameter)

                For i = 0 To strAllParameters.Length - 1
                    If Path.GetFileName(strAllParameters(i)).ToUpper = "MetaParameter.xml".ToUpper Then
                        treAll.Nodes(0).Nodes(1).Nodes.Add(strAllParameters(i))
                        treAll.Nodes(0).Nodes(1).LastNode.ForeColor = Color.Red
                        Exit For
                    End If
                Next

                For i = 0 To strAllParameters.Length - 1
                    If Path.GetFileName(strAllParameters(i)).ToUpper = "MetaParameter.xml".ToUpper Then
                        Continue For
                    End If
                    treAll.Nodes(0).Nodes(1).Nodes.Add(strAllParameters(i))
                Next
            End If
            If Directory.Exists(MyProject.DirectoryOfMetaLocation) = True Then
                strAllLocations = Directory.GetFiles(MyProject.DirectoryOfMetaLocation)

                For i = 0 To strAllLocations.Length - 1
                    If Path.GetFileName(strAllLocations(i)).ToUpper = "MetaLocation.xml".ToUpper Then
                        treAll.Nodes(0).Nodes(2).Nodes.Add(strAllLocations(i))
                        treAll.Nodes(0).Nodes(2).LastNode.ForeColor = Color.Red
                        Exit For
                    End If
                Next

                For i = 0 To strAllLocations.Length - 1
                    If Path.GetFileName(strAllLocations(i)).ToUpper = "MetaLocation.xml".ToUpper Then
                        Continue For
                    End If
                    treAll.Nodes(0).Nodes(2).Nodes.Add(strAllLocations(i))
                Next
            End If
            ' The SampleDates, UIPreferences and project WorkLog categories have no main file, so
            ' each file is added once in GetFiles order with the default colour.
            If Directory.Exists(MyProject.DirectoryOfMetaSampleDate) = True Then

                strAllSampledates = Directory.GetFiles(MyProject.DirectoryOfMetaSampleDate)

                For i = 0 To strAllSampledates.Length - 1
                    treAll.Nodes(0).Nodes(3).Nodes.Add(strAllSampledates(i))
                Next
            End If
            If Directory.Exists(MyProject.DirectoryOfMetaLimits) = True Then
                strAllLimits = Directory.GetFiles(MyProject.DirectoryOfMetaLimits)

                For i = 0 To strAllLimits.Length - 1
                    If Path.GetFileName(strAllLimits(i)).ToUpper = "MetaLimits.xml".ToUpper Then
                        treAll.Nodes(0).Nodes(4).Nodes.Add(strAllLimits(i))
                        treAll.Nodes(0).Nodes(4).LastNode.ForeColor = Color.Red
                        Exit For
                    End If
                Next

                For i = 0 To strAllLimits.Length - 1
                    If Path.GetFileName(strAllLimits(i)).ToUpper = "MetaLimits.xml".ToUpper Then
                        Continue For
                    End If
                    treAll.Nodes(0).Nodes(4).Nodes.Add(strAllLimits(i))
                Next
            End If
            If Directory.Exists(MyProject.DirectoryOfMetaUI) = True Then

                strAllUIStates = Directory.GetFiles(MyProject.DirectoryOfMetaUI)

                For i = 0 To strAllUIStates.Length - 1
                    treAll.Nodes(0).Nodes(5).Nodes.Add(strAllUIStates(i))
                Next
            End If
            If Directory.Exists(MyProject.DirectoryOfMetaLog) = True Then
                strAllWorklogs = Directory.GetFiles(MyProject.DirectoryOfMetaLog)

                For i = 0 To strAllWorklogs.Length - 1
                    treAll.Nodes(0).Nodes(6).Nodes.Add(strAllWorklogs(i))
                Next
            End If



            ' The worklog and temp folders are listed only when the working folder exists; if it
            ' does not, the second root stays empty even when those two folders exist.
            If Directory.Exists(g_objEpiphinyConfig.DefaultWorkingOnFolder) = True Then
                If Directory.Exists(g_objEpiphinyConfig.DefaultWorklogFolder) = True Then


                    ' strAllWorklogs is reused here; its project worklog listing has already been
                    ' added to the tree above, so overwriting it loses nothing.
                    strAllWorklogs = Directory.GetFiles(g_objEpiphinyConfig.DefaultWorklogFolder)

                    For i = 0 To strAllWorklogs.Length - 1
                        treAll.Nodes(1).Nodes(0).Nodes.Add(strAllWorklogs(i))
                    Next
                End If

                'start next dir
                If Directory.Exists(g_objEpiphinyConfig.DefaultTempFolder) = True Then

                    strAllTemps = Directory.GetFiles(g_objEpiphinyConfig.DefaultTempFolder)

                    For i = 0 To strAllTemps.Length - 1
                        treAll.Nodes(1).Nodes(1).Nodes.Add(strAllTemps(i))
                    Next
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Opens the selected file through the shell's file association, or, when
    ''' blnGivenOpenFolderOnly is True, opens the folder that contains it. Category and root nodes
    ''' are ignored by GetSelectedNodeAsFilePath, so clicking them does nothing.
    ''' </summary>
    Private Sub OpenSelectedFileOrFolder(Optional ByVal blnGivenOpenFolderOnly As Boolean = False)
        Try
            Dim strPath As String = ""
            If GetSelectedNodeAsFilePath(strPath) = True Then
                ' The file may have been moved or deleted since the tree was filled; a stale node
                ' then does nothing until the tree is refreshed.
                If File.Exists(strPath) = True Then
                    If blnGivenOpenFolderOnly = True Then
                        System.Diagnostics.Process.Start(Path.GetDirectoryName(strPath))
                    Else
                        System.Diagnostics.Process.Start(strPath)
                    End If
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True and sets strReturnPath to the selected node's text only for a file node,
    ''' meaning a node whose grandparent is a root. Roots and category nodes return False, and any
    ''' exception also returns False instead of surfacing.
    ''' </summary>
    Private Function GetSelectedNodeAsFilePath(ByRef strReturnPath As String) As Boolean
        Try
            If treAll.SelectedNode Is Nothing Then Return False
            If treAll.SelectedNode.Parent Is Nothing Then Return False
            If treAll.SelectedNode.Parent.Parent Is Nothing Then Return False 'a visual studio bug where parent is not set as anything but PARENT even at root

            strReturnPath = ""
            ' The grandparent's text decides the branch. For example, a file under Project >
            ' Database has grandparent "Project" and returns its own text, which is the full path
            ' added by PopulateAllTemplates.
            Select Case treAll.SelectedNode.Parent.Parent.Text.ToUpper
                Case "Project".ToUpper
                    strReturnPath = treAll.SelectedNode.Text
                ' This case matches only when the second root's text, the product name,
                ' upper-cases to this literal; otherwise files under that root are rejected here.
                Case "EPIPHINY"
                    strReturnPath = treAll.SelectedNode.Text
                Case Else
                    Return False
            End Select
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Selects the node under the mouse before acting on it, so a right click or double click works
    ''' on the clicked node and not on the previous selection.
    ''' </summary>
    Private Sub treAll_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles treAll.MouseDown
        Try
            treAll.Focus()
            ' Clicking empty space returns Nothing, which clears the selection; the null checks
            ' below then stop the popup.
            treAll.SelectedNode = treAll.GetNodeAt(e.X, e.Y)

            ' A double click opens the file right away and shows no menu.
            If e.Clicks = 2 Then
                Call OpenSelectedFileOrFolder()
                Exit Sub
            End If


            'Ensure that the selection is at the clicked node.
            If e.Button = Windows.Forms.MouseButtons.Right Then


                'Do some checking to see if the menu is indeed capable of doing Popups. 
                If treAll.SelectedNode Is Nothing Then Exit Sub
                If treAll.SelectedNode.Parent Is Nothing Then Exit Sub
                If treAll.SelectedNode.Parent.Parent Is Nothing Then Exit Sub 'a visual studio bug where parent is not set as anything but PARENT even at root

                Dim l_intPopupX As Integer
                Dim l_intPopupY As Integer

                ' The menu is placed just past the right edge of the node's label. For example,
                ' Bounds X 40 and Width 200 give 240; if the tree is only 180 wide, the mouse X is
                ' used instead so the menu stays inside the control.
                l_intPopupX = treAll.SelectedNode.Bounds.X + treAll.SelectedNode.Bounds.Width

                If l_intPopupX > treAll.Width Then l_intPopupX = e.X

                ' The vertical position is the bottom of the node, so the menu opens below the
                ' label and does not cover it.
                l_intPopupY = treAll.SelectedNode.Bounds.Y + treAll.SelectedNode.Bounds.Height

                Select Case treAll.SelectedNode.Parent.Parent.Text.ToUpper
                    Case "Project".ToUpper
                        ctxOptions.Show(treAll, New Point(l_intPopupX + 1, l_intPopupY + 1))
                    Case "EPIPHINY".ToUpper
                        ctxOptions.Show(treAll, New Point(l_intPopupX + 1, l_intPopupY + 1))
                    Case Else
                        Exit Sub
                End Select

            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Gives the same context menu as a right click, but from the button, for the node already
    ''' selected. Without a file node selected, nothing appears.
    ''' </summary>
    Private Sub btnOptions_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOptions.MouseDown
        Try
            btnOptions.Focus()

            If e.Button = Windows.Forms.MouseButtons.Left Then
                If treAll.SelectedNode Is Nothing Then Exit Sub
                If treAll.SelectedNode.Parent Is Nothing Then Exit Sub
                If treAll.SelectedNode.Parent.Parent Is Nothing Then Exit Sub 'a visual studio bug where parent is not set as anything but PARENT even at root

                ' The mouse coordinates here are relative to btnOptions, which is why the menu is
                ' shown with the button as its owner rather than the tree.
                Dim l_intPopupX As Integer = e.X
                Dim l_intPopupY As Integer = e.Y

                Select Case treAll.SelectedNode.Parent.Parent.Text.ToUpper
                    Case "Project".ToUpper
                        ctxOptions.Show(btnOptions, New Point(l_intPopupX + 1, l_intPopupY + 1))
                    Case "EPIPHINY".ToUpper
                        ctxOptions.Show(btnOptions, New Point(l_intPopupX + 1, l_intPopupY + 1))
                    Case Else
                        Exit Sub
                End Select

            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the layout before filling it again; without ResetTreeAll each refresh would add
    ''' every file a second time.
    ''' </summary>
    Private Sub cmnuRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuRefresh.Click

        Call ResetTreeAll()
        Call PopulateAllTemplates()

    End Sub

    Private Sub cmnuView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuView.Click
        Call OpenSelectedFileOrFolder()
    End Sub

    Private Sub cmnuDeleteAsFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuDeleteAsFile.Click
        Try
            Call AskAndDeleteFile()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuOpenFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuOpenFolder.Click
        Call OpenSelectedFileOrFolder(True)
    End Sub


    ''' <summary>
    ''' Asks for confirmation, then deletes the selected file from disk and removes its node.
    ''' Answering No leaves both unchanged.
    ''' </summary>
    Private Sub AskAndDeleteFile()
        Try
            Dim l_strPath As String = ""
            If GetSelectedNodeAsFilePath(l_strPath) = True Then
                If File.Exists(l_strPath) = True Then
                    Dim l_rtn As DialogResult
                    l_rtn = MessageBox.Show("Delete file? " & vbNewLine & vbNewLine & l_strPath, EPIPHINY.g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If l_rtn = DialogResult.No Then Exit Sub
                    ' The node is removed only after File.Delete succeeds; if deletion throws, the
                    ' node stays and the error is shown.
                    File.Delete(l_strPath)
                    treAll.SelectedNode.Remove()
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Pressing the Delete key runs the same confirmed delete as the context menu, on the current
    ''' selection.
    ''' </summary>
    Private Sub treAll_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles treAll.KeyDown
        Try
            If e.KeyCode = Keys.Delete Then
                Call AskAndDeleteFile()
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
End Namespace
