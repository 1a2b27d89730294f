' Shows the sample-date groups stored in the project's sample-date XML file as a tree and lets the
' user rename, edit, add, delete and pick a default group. The tree has two top-level nodes: node
' 0 holds groups flagged AsEvent and node 1 holds the rest, with the default shown in red.
' LoadDateListAndPopulateTreeNode rebuilds both aSampleDateGroupList and the tree from the file.
' Each change first edits the list, then writes it back with SaveSampleDateMeta, then reloads, so
' the list and the tree always come from the same saved state. A tree node is matched to its list
' item by its text plus the EventID held in its Tag.
Imports System.IO

Namespace EPIPHINY
Public Class frmPanelDate

    ''' <summary>
    ''' clsEvent items read from the XML file. The list is emptied and refilled on every reload, and
    ''' it is handed by reference to the edit dialog as MyEventList.
    ''' </summary>
    Public aSampleDateGroupList As New ArrayList

    ''' <summary>
    ''' Both the tree and the list are filled as soon as the form loads. The loader addresses
    ''' Nodes(0) and Nodes(1) directly, so the tree must already contain those two root nodes.
    ''' </summary>
    Private Sub frmPanelDate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadDateListAndPopulateTreeNode()
    End Sub

    ''' <summary>
    ''' Only child nodes open the editor. The root nodes (no Parent) are category headers and are
    ''' ignored here.
    ''' </summary>
    Private Sub treShowAll_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles treShowAll.DoubleClick

        If (treShowAll.SelectedNode Is Nothing) Then
            Exit Sub
        End If
        If (treShowAll.SelectedNode.Parent Is Nothing) Then
            Exit Sub
        End If
        EditDate()
    End Sub

    ''' <summary>
    ''' A rename is applied to the list item whose EventID and name match the node's Tag and its
    ''' text from before the edit. The list is then saved and reloaded, so the new label really
    ''' comes from the file.
    ''' </summary>
    Private Sub treShowAll_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles treShowAll.AfterLabelEdit

        Dim intPosition As Integer
        Dim strNewEventName As String
        Dim strOriginalEventName As String
        Dim strEventID As String
        Dim i As Integer
        Try

            ' A Nothing label means the edit ended without any change to the text, so nothing is
            ' saved.
            If (e.Label Is Nothing) = False Then

                'Validate editing text 
                If Len(e.Label) = 0 Then
                    e.CancelEdit = True
                    MessageBox.Show("Invalid name." & Chr(13) & _
                       "The name cannot be blank", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ' The edit is cancelled, then restarted at once, so the user stays in the
                    ' label until a non-blank name is given.
                    e.Node.BeginEdit()
                Else
                    strOriginalEventName = e.Node.Text
                    strEventID = e.Node.Tag.ToString
                    strNewEventName = e.Label
                    intPosition = -1
                    For i = 0 To aSampleDateGroupList.Count - 1
                        ' Both fields must match. For example, with a Tag of "3" and an old text
                        ' of "Spring", only the item with ID 3 named Spring is renamed.
                        If CStr(aSampleDateGroupList.Item(i).EventID) = strEventID And aSampleDateGroupList.Item(i).EventName = strOriginalEventName Then
                            intPosition = i
                            Exit For
                        End If
                    Next i
                    aSampleDateGroupList.Item(intPosition).EventName = strNewEventName
                    modGroup.SaveSampleDateMeta(aSampleDateGroupList, True, modSystem.MyProject.MetaSampleDateTemplate)
                    LoadDateListAndPopulateTreeNode()

                End If
            Else
                e.Node.EndEdit(False)
            End If


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' The node under the cursor is selected before acting, so menus and label edits apply to the
    ''' clicked node rather than the previous selection. Left clicks turn label editing off on root
    ''' nodes, so only group nodes can be renamed.
    ''' </summary>
    Private Sub treShowAll_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles treShowAll.MouseDown

        Dim intPanelX As Integer
        Dim intPanelY As Integer

        Try

            'Highlight selected treenode
            treShowAll.Focus()
            treShowAll.SelectedNode = treShowAll.GetNodeAt(e.X, e.Y)
            If (treShowAll.SelectedNode Is Nothing) Then
                Exit Sub
            End If

            Select Case e.Button

                Case MouseButtons.Right
                    ' The menu opens just past the node's lower-right corner. For bounds X=20,
                    ' Width=60, Y=40, Height=16, the point is (80, 56) and the menu is shown at
                    ' (82, 58).
                    intPanelX = treShowAll.SelectedNode.Bounds.X + treShowAll.SelectedNode.Bounds.Width
                    intPanelY = treShowAll.SelectedNode.Bounds.Y + treShowAll.SelectedNode.Bounds.Height


                    'show edit menu
                    If (treShowAll.SelectedNode.Parent Is Nothing) = True Then
                        ' Root nodes get the root menu. Group nodes get the edit/delete/default
                        ' menu.
                        ctxEventRoot.Show(treShowAll, New Point(intPanelX + 2, intPanelY + 2))
                    Else
                        ctxDateEdit.Show(treShowAll, New Point(intPanelX + 2, intPanelY + 2))
                    End If

                Case MouseButtons.Left
                    If (treShowAll.SelectedNode.Parent Is Nothing) = True Then
                        treShowAll.LabelEdit = False
                    Else
                        treShowAll.LabelEdit = True
                    End If

            End Select


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmnuAddAsNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuAddAsNew.Click
        AddSampleDateGroup()
    End Sub

    ''' <summary>
    ''' Switches the project to another template file and loads it. If the load fails, the old path
    ''' is restored and reloaded, so the project never keeps pointing at an unreadable file.
    ''' </summary>
    Private Sub cmnuloadExisting_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuloadExisting.Click
        Dim strOriginalTemplate As String

        Try
            With OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder()
                .Title = "Open SampleDate Template file"
                .Filter = "SampleDate Template (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With


            If OpenFileDialog1.ShowDialog() = DialogResult.Cancel Then
                Exit Sub
            End If

            ' Kept so that a failed load can be rolled back.
            strOriginalTemplate = modSystem.MyProject.MetaSampleDateTemplate
            modSystem.MyProject.MetaSampleDateTemplate = OpenFileDialog1.FileName


            If LoadDateListAndPopulateTreeNode() Then

                ' Only a successful switch is announced to the query window.
                modSignals.SendSignalToQueryWindowWithSampleDateChanged()

            Else

                modSystem.MyProject.MetaSampleDateTemplate = strOriginalTemplate
                LoadDateListAndPopulateTreeNode()

            End If


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    Private Sub cmnuRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuRefresh.Click
        LoadDateListAndPopulateTreeNode()
    End Sub

    Private Sub mnuEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEdit.Click
        EditDate()
    End Sub

    Private Sub mnuAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAdd.Click
        AddSampleDateGroup()
    End Sub

    Private Sub mnuSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSet.Click
        ResetDefault()
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        DeleteDate()
    End Sub

    ''' <summary>
    ''' Opens the same menus as a right click on the tree, placed where the button was clicked and
    ''' chosen by whether the selected node is a root.
    ''' </summary>
    Private Sub btnOptions_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOptions.MouseDown

        btnOptions.Focus()

        If e.Button = MouseButtons.Left Then

            If (treShowAll.SelectedNode Is Nothing) Then
                Exit Sub
            End If

            Dim mouseX As Integer
            Dim mouseY As Integer
            mouseX = e.X
            mouseY = e.Y

            If (treShowAll.SelectedNode.Parent Is Nothing) Then
                ctxEventRoot.Show(btnOptions, New Point(mouseX, mouseY))
            Else
                ctxDateEdit.Show(btnOptions, New Point(mouseX, mouseY))
            End If
        End If


    End Sub

    ''' <summary>
    ''' Returns True only when the file parses, contains a DateListMeta table and that table has at
    ''' least one row. On every False return made before the clear below, the previous tree and list
    ''' stay as they were.
    ''' </summary>
    Private Function LoadDateListAndPopulateTreeNode() As Boolean

        Dim blnDefault As Boolean
        Dim blnForEvent As Boolean
        Dim objSampleDateGroupMetaData As New DataSet
        Dim objSampleDateGroup As clsEvent
        Dim i As Integer 'index
        Dim dtrDateGroup As DataRow
        Dim MetaDataReader As Xml.XmlTextReader
        Dim SampleDateTable As New DataTable

        ' A missing file is first created from the template. If that copy fails, nothing is
        ' loaded.
        If Not (File.Exists(modSystem.MyProject.MetaSampleDateTemplate)) Then
            If modGroup.MakeCopyFromTemplate_SampleDate(modSystem.MyProject.MetaSampleDateTemplate) = False Then
                Return False
            End If
        End If

        MetaDataReader = New Xml.XmlTextReader(modSystem.MyProject.MetaSampleDateTemplate)

        Try

            objSampleDateGroupMetaData.Clear()
            objSampleDateGroupMetaData.ReadXml(MetaDataReader)
            SampleDateTable = objSampleDateGroupMetaData.Tables("DateListMeta")
            ' The reader is closed before the checks below, so their early returns do not leave
            ' the file open.
            MetaDataReader.Close()
            If SampleDateTable Is Nothing Then
                MessageBox.Show("Format error." & vbCrLf & modSystem.MyProject.MetaSampleDateTemplate, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' An empty table leaves the current tree and list untouched, because the clearing
            ' happens only after this check.
            If SampleDateTable.Rows.Count = 0 Then
                Return False
            End If

            Dim strEventName As String
            Dim strEventID As String
            Dim strStartDate As String
            Dim strEndDate As String
            Dim strComment As String
            treShowAll.Nodes(0).Nodes.Clear()
            treShowAll.Nodes(1).Nodes.Clear()

            'Clear Sample Date Group list first - this is very important 
            aSampleDateGroupList.Clear()

            For i = 0 To SampleDateTable.Rows.Count - 1

                dtrDateGroup = SampleDateTable.Rows(i)
                If dtrDateGroup("EventName") Is Nothing Then
                    Continue For
                End If

                strEventName = dtrDateGroup("EventName").ToString
                strEventID = dtrDateGroup("EventID").ToString
                ' Rows with a blank name, and the placeholder row named "Empty" with ID "N/A", are
                ' not shown or kept.
                If Len(strEventName) = 0 Or (strEventName = "Empty" And strEventID = "N/A") Then
                    Continue For
                End If

                strStartDate = dtrDateGroup("StartDate").ToString
                strEndDate = dtrDateGroup("EndDate").ToString
                ' CBool and CDate below parse the stored text. A value that does not parse throws,
                ' lands in the Catch, and returns False with the tree and list only partly
                ' rebuilt.
                blnDefault = CBool(dtrDateGroup("AsDefault").ToString)
                blnForEvent = CBool(dtrDateGroup("AsEvent").ToString)
                strComment = dtrDateGroup("Comments").ToString

                objSampleDateGroup = New clsEvent(strEventName, strEventID, CDate(strStartDate), CDate(strEndDate), blnForEvent, strComment, blnDefault)
                aSampleDateGroupList.Add(objSampleDateGroup)

                ' The Tag stores the EventID so that later handlers can find the list item from
                ' the node. Non-event groups are red if default, black otherwise.
                If blnForEvent = True Then
                    treShowAll.Nodes(0).Nodes.Add(strEventName)
                    treShowAll.Nodes(0).LastNode.Tag = strEventID
                Else
                    treShowAll.Nodes(1).Nodes.Add(strEventName)
                    If blnDefault Then
                        treShowAll.Nodes(1).LastNode.ForeColor = Color.Red
                        treShowAll.Nodes(1).LastNode.Tag = strEventID
                    Else
                        treShowAll.Nodes(1).LastNode.ForeColor = Color.Black
                        treShowAll.Nodes(1).LastNode.Tag = strEventID
                    End If
                End If
            Next i
            treShowAll.ExpandAll()
            Return True

        Catch
            MetaDataReader.Close()
            MessageBox.Show("SampleDate Meta XML reader failed." & vbCrLf & Err.Description, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function



    ''' <summary>
    ''' Makes the selected node the only default among the non-event groups. Event groups keep their
    ''' AsDefault value whatever it was. The change is saved and reloaded, but no signal is sent to
    ''' the query window.
    ''' </summary>
    Private Sub ResetDefault()

        Dim blnTemp As Boolean
        Dim strEventName As String
        Dim strEventID As String
        Dim i As Integer
        Try

            strEventName = treShowAll.SelectedNode.Text
            strEventID = CStr(treShowAll.SelectedNode.Tag)
            For i = 0 To aSampleDateGroupList.Count - 1
                ' Only non-event items take part in the default choice.
                blnTemp = aSampleDateGroupList.Item(i).AsEvent()
                If blnTemp = False Then

                    If CStr(aSampleDateGroupList.Item(i).EventID) = strEventID And aSampleDateGroupList.Item(i).EventName = strEventName Then
                        aSampleDateGroupList.Item(i).AsDefault = True
                    Else
                        aSampleDateGroupList.Item(i).AsDefault = False
                    End If
                End If
            Next i

            SaveSampleDateMeta(aSampleDateGroupList, False, modSystem.MyProject.MetaSampleDateTemplate)
            'Load and Refresh SampleDate Tree 
            LoadDateListAndPopulateTreeNode()

        Catch ex As Exception
            MessageBox.Show("Change default setup failed." & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' If the item at the given index is now a non-event default, every other item loses AsDefault,
    ''' including event items, because the loop does not test AsEvent. The list is then saved,
    ''' reloaded and signalled.
    ''' </summary>
    Private Sub RefreshAll(ByVal intGivenPosition As Integer)

        Dim i As Integer
        Try

            If aSampleDateGroupList.Item(intGivenPosition).AsDefault And aSampleDateGroupList.Item(intGivenPosition).AsEvent = False Then

                For i = 0 To aSampleDateGroupList.Count - 1
                    If i <> intGivenPosition AndAlso _
                        aSampleDateGroupList.Item(i).AsDefault = True Then
                        Me.aSampleDateGroupList.Item(i).AsDefault = False
                    End If
                Next i

            End If

            SaveSampleDateMeta(aSampleDateGroupList, True, modSystem.MyProject.MetaSampleDateTemplate)
            LoadDateListAndPopulateTreeNode()
            modSignals.SendSignalToQueryWindowWithSampleDateChanged()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the edit dialog on a copy of the selected group, along with the whole list and the
    ''' group's index. The changes are copied back and committed through RefreshAll only when the
    ''' dialog reports SaveUpdatedSampleDate.
    ''' </summary>
    Private Sub EditDate()

        Dim strEventName As String
        Dim strEventID As String
        Dim i As Integer
        Dim intMax As Integer
        Dim intPosition As Integer

        strEventName = treShowAll.SelectedNode.Text
        strEventID = CStr(treShowAll.SelectedNode.Tag)
        intMax = aSampleDateGroupList.Count - 1
        intPosition = 0

        Dim frmEditDate As New frmEditDateItem
        Try

            ' The loop has no Exit For, so if several items match, the last one is the one edited.
            For i = 0 To intMax
                If CStr(aSampleDateGroupList.Item(i).EventID) = strEventID And aSampleDateGroupList.Item(i).EventName = strEventName Then

                    frmEditDate.MyEventList = aSampleDateGroupList
                    frmEditDate.objSelectedEvent.CopyAnEventFrom(aSampleDateGroupList.Item(i))
                    frmEditDate.PositionInList = i
                    intPosition = i

                End If
            Next i

            frmEditDate.ShowDialog()

            If frmEditDate.SaveUpdatedSampleDate = True Then
                aSampleDateGroupList.Item(intPosition).copyAnEventFrom(frmEditDate.objSelectedEvent)
                RefreshAll(intPosition)
            End If


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The dialog is disposed whether it closed normally or threw.
            frmEditDate.Dispose()
        End Try


    End Sub

    ''' <summary>
    ''' Removes the selected group from the list, saves, reloads and notifies the query window. Root
    ''' nodes and an empty selection are ignored.
    ''' </summary>
    Private Sub DeleteDate()

        Dim i As Integer
        Dim intMax As Integer
        Dim strEventName As String
        Dim strEventID As String
        Try

            If (treShowAll.SelectedNode Is Nothing) Then
                Exit Sub
            End If
            If (treShowAll.SelectedNode.Parent Is Nothing) Then
                Exit Sub
            End If

            strEventName = treShowAll.SelectedNode.Text
            strEventID = CStr(treShowAll.SelectedNode.Tag)
            intMax = aSampleDateGroupList.Count

            For i = 0 To intMax - 1
                If CStr(aSampleDateGroupList.Item(i).EventID) = strEventID And aSampleDateGroupList.Item(i).EventName = strEventName Then
                    ' Exit For is required. RemoveAt shifts the later items down while the loop
                    ' bound was fixed from the old count, so continuing would index past the end.
                    aSampleDateGroupList.RemoveAt(i)
                    Exit For
                End If
            Next i

            SaveSampleDateMeta(aSampleDateGroupList, True, modSystem.MyProject.MetaSampleDateTemplate)
            LoadDateListAndPopulateTreeNode()
            modSignals.SendSignalToQueryWindowWithSampleDateChanged()

        Catch ex As Exception
            MessageBox.Show("Delete SampleDate Group failed." & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try


    End Sub

    ''' <summary>
    ''' Appends a placeholder group with a new ID and opens the editor on it. The group is kept only
    ''' if the user saves, and is removed again if the dialog is cancelled.
    ''' </summary>
    Private Sub AddSampleDateGroup()

        Dim strEventName As String
        Dim strEventID As String
        Dim i As Integer
        Dim intMax As Integer
        Dim intID As Integer
        Dim blnDefault As Boolean
        Try

            'find max ID first
            intID = 1
            intMax = aSampleDateGroupList.Count - 1

            ' The new ID is the larger of 1 and the highest existing ID, plus one. IDs 1, 4, 2
            ' give "5", and an empty list gives "2". CInt throws if any stored EventID is not
            ' numeric.
            For i = 0 To intMax
                If CInt(aSampleDateGroupList.Item(i).EventID) > intID Then
                    intID = CInt(aSampleDateGroupList.Item(i).EventID)
                End If
            Next i

            'Add new sampledate information into arraylist
            strEventID = CStr(intID + 1)
            strEventName = "New Group"
            blnDefault = False

            Dim objSampleDateGroup As New clsEvent(strEventName, strEventID, Now, Now, blnDefault)
            objSampleDateGroup.AsEvent = blnDefault
            objSampleDateGroup.Comments = "New added, please update."
            ' The placeholder is added before the dialog opens, so the dialog's MyEventList
            ' already contains it at the index passed as PositionInList.
            aSampleDateGroupList.Add(objSampleDateGroup)

            Using frmEditDate As New frmEditDateItem
            frmEditDate.MyEventList = aSampleDateGroupList
            frmEditDate.objSelectedEvent.CopyAnEventFrom(objSampleDateGroup)
            frmEditDate.PositionInList = aSampleDateGroupList.Count - 1
            frmEditDate.ShowDialog()
            ' The count is read again after the dialog closes, and the last item is treated as the
            ' new group.
            intMax = aSampleDateGroupList.Count
            If frmEditDate.SaveUpdatedSampleDate = True Then
                aSampleDateGroupList.Item(intMax - 1).copyAnEventFrom(frmEditDate.objSelectedEvent)
                RefreshAll(intMax - 1)
            Else
                ' A cancelled add removes the placeholder and returns before anything is saved.
                aSampleDateGroupList.RemoveAt(intMax - 1)
                Exit Sub
            End If
            End Using


            ' When the add is saved, RefreshAll has already saved and reloaded. This second save
            ' and reload writes the same list again.
            SaveSampleDateMeta(aSampleDateGroupList, True, modSystem.MyProject.MetaSampleDateTemplate)
            LoadDateListAndPopulateTreeNode()

        Catch ex As Exception
            MessageBox.Show("Add New SampleDate Group failed." & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

End Class
End Namespace
