' Shows the locations of one location group in a checked list so the user can pick a subset, then
' applies that choice on close in one of three ways chosen in the save-options group. The caller
' fills aLocationList_CurrentSelected and SelectedSingleGroup before the form loads. Load copies
' each element's Selected flag into the check boxes, keeping checklist row i paired with list
' element i, and every later loop relies on that pairing. Any edit sets GroupChanged, which
' enables the save options. The Closing handler then rewrites the existing group file, saves a
' copy under a new name and path, or only writes the checks back into the list objects, and
' reports the outcome through SaveUpdated and UsingInstantChanges.
Imports EltaTix

Namespace EPIPHINY
Public Class frmSelectPartiallyFromLocationGroup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Filled by the caller before Load; its elements are read and written late-bound through a
    ''' Selected member, and the instant-changes path sets that member on the objects held in this
    ''' list.
    ''' </summary>
    Public aLocationList_CurrentSelected As ArrayList = New ArrayList

    Private m_objSelectedSingleGroup As clsGeneralGroup

    Private m_SaveUpdated As Boolean
    Private m_blnChanged As Boolean
    Private m_blnTempGroup As Boolean

    Private strMsg As String
    Private strTitle As String
    Private userReply As System.Windows.Forms.DialogResult


    Public Property SelectedSingleGroup() As clsGeneralGroup
        Get
            Return m_objSelectedSingleGroup
        End Get
        Set(ByVal Value As clsGeneralGroup)
            m_objSelectedSingleGroup = Value
        End Set
    End Property

    Public Property SaveUpdated() As Boolean
        Get
            Return m_SaveUpdated
        End Get
        Set(ByVal Value As Boolean)
            m_SaveUpdated = Value
        End Set

    End Property
    Public Property GroupChanged() As Boolean
        Get
            Return m_blnChanged
        End Get
        Set(ByVal Value As Boolean)
            ' Setting this also enables or disables grpSaveOptions, so the save choice can only be
            ' made after an edit.
            m_blnChanged = Value
            If m_blnChanged = True Then
                grpSaveOptions.Enabled = True
            Else
                grpSaveOptions.Enabled = False
            End If
        End Set
    End Property

    Public Property UsingInstantChanges() As Boolean
        Get
            Return m_blnTempGroup
        End Get
        Set(ByVal Value As Boolean)
            m_blnTempGroup = Value
        End Set
    End Property

    ''' <summary>
    ''' Checks every row; with an empty list the loop never runs and GroupChanged keeps its earlier
    ''' value.
    ''' </summary>
    Private Sub btnAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAll.Click
        Dim nCnt As Integer
        For nCnt = 0 To chklstLocation.Items.Count - 1
            chklstLocation.SetItemChecked(nCnt, True)
            Me.GroupChanged = True
        Next
    End Sub

    Private Sub btnNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNone.Click
        Dim nCnt As Integer
        For nCnt = 0 To chklstLocation.Items.Count - 1
            chklstLocation.SetItemChecked(nCnt, False)
            Me.GroupChanged = True
        Next
    End Sub

    ''' <summary>
    ''' Flips each row, so rows checked, unchecked, checked become unchecked, checked, unchecked.
    ''' </summary>
    Private Sub btnInverse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInverse.Click
        Dim nCnt As Integer
        For nCnt = 0 To chklstLocation.Items.Count - 1
            If chklstLocation.GetItemCheckState(nCnt) = System.Windows.Forms.CheckState.Checked Then
                chklstLocation.SetItemChecked(nCnt, False)
            Else
                chklstLocation.SetItemChecked(nCnt, True)
            End If
            Me.GroupChanged = True
        Next
    End Sub

    Private Sub frmQueryGroupSelectorLocation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Resetting the flags first also disables the save options until the user edits
            ' something.
            Me.GroupChanged = False
            Me.SaveUpdated = False
            Me.UsingInstantChanges = False

            Dim i As Integer

            'populate chk list
            For i = 0 To aLocationList_CurrentSelected.Count - 1
                ' Rows are added in list order, so row i corresponds to element i and the
                ' SetItemChecked call just below can use the same index.
                chklstLocation.Items.Add(aLocationList_CurrentSelected.Item(i))
                If aLocationList_CurrentSelected(i).Selected Then
                    chklstLocation.SetItemChecked(i, True)
                Else
                    chklstLocation.SetItemChecked(i, False)

                End If

            Next i

        Catch objException As Exception
            ' Any failure while filling the list reports the error and closes the form.
            MessageBox.Show(Err.Description, "ERROR" & Err.Number.ToString, MessageBoxButtons.OK)
            Me.Close()
        End Try
    End Sub
#Region "Form closing event"
    Private Sub frmQueryGroupSelectorLocation_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Nothing is saved unless an edit was made; if no save option is checked, the form simply
        ' closes.
        If Me.GroupChanged Then
            If Me.optSave.Checked Then
                'write back into the location group files
                If Me.WriteIndivisualModifiedLocationGroup Then
                    Me.SaveUpdated = True
                Else
                    ' Cancelling the close keeps the form open so the user can pick another option
                    ' or try again.
                    e.Cancel = True
                End If
            ElseIf Me.optSaveAs.Checked = True Then
                If SaveIndivisualModifiedLocationGroupAs() Then
                    Me.SaveUpdated = True
                Else
                    e.Cancel = True
                    Me.SaveUpdated = False
                End If
            ElseIf Me.optSaveTemp.Checked Then
                ' Instant-changes mode writes nothing to disk; it copies each row's check state
                ' back into the Selected flag of the matching element, using the index pairing
                ' that Load set up.
                Me.UsingInstantChanges = True
                Me.SaveUpdated = True
                For i As Integer = 0 To aLocationList_CurrentSelected.Count - 1
                    If chklstLocation.GetItemChecked(i) Then
                        aLocationList_CurrentSelected.Item(i).Selected = True
                    Else
                        aLocationList_CurrentSelected.Item(i).Selected = False
                    End If

                Next i
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Any change of the highlighted row counts as an edit here.
    ''' </summary>
    Private Sub chklstLocation_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chklstLocation.SelectedIndexChanged
        Me.GroupChanged = True
    End Sub


#Region "Buttons to save and close without selection"
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Yes clears GroupChanged so the Closing handler skips every save path; No leaves it set
        ' so Closing still applies the chosen save option; Cancel returns without closing.
        If Me.GroupChanged Then
            Dim ReplyResult As System.Windows.Forms.DialogResult
            ReplyResult = MessageBox.Show("Do you want to leave without saving the changes?", "Select Location from group", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If ReplyResult = Windows.Forms.DialogResult.Cancel Then Exit Sub
            If ReplyResult = Windows.Forms.DialogResult.Yes Then
                Me.GroupChanged = False
                Me.SaveUpdated = False
            End If
        End If
        Me.Close()
    End Sub


    ''' <summary>
    ''' OK only closes; what gets saved is decided entirely in the Closing handler from the selected
    ''' option.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub
#End Region
    ''' <summary>
    ''' Overwrites the current group: collects the checked elements, stamps the group's description,
    ''' modifier and time, writes the list to the group's own path, then returns the result of the
    ''' metadata update; a failed file write returns False without touching the metadata.
    ''' </summary>
    Private Function WriteIndivisualModifiedLocationGroup() As Boolean
        Try

            Dim nTotItem As Integer
            Dim nCnt As Integer
            nCnt = 0
            nTotItem = chklstLocation.Items.Count - 1

            Dim ListOfSelectedItem As ArrayList = New ArrayList
            ListOfSelectedItem.Clear()
            ' Keeps list order: with three rows and rows 0 and 2 checked, the new list holds
            ' elements 0 and 2.
            For nCnt = 0 To nTotItem
                If chklstLocation.GetItemCheckState(nCnt) = System.Windows.Forms.CheckState.Checked Then
                    ListOfSelectedItem.Add(aLocationList_CurrentSelected.Item(nCnt))
                End If
            Next nCnt

            ' The suffix is added to the in-memory group before writing, so it is part of what
            ' gets saved.
            Me.SelectedSingleGroup.GroupDescription = Me.SelectedSingleGroup.GroupDescription + " (updated) "
            Me.SelectedSingleGroup.LastModifiedBy = g_objEpiphinyConfig.DefaultUserName
            Me.SelectedSingleGroup.LastModifiedOn = Now
            If SaveLocationGroupSingle(ListOfSelectedItem, True, SelectedSingleGroup.GroupListPath, SelectedSingleGroup, False) = False Then

                Return False
            End If

            Return InsertAndSaveSingleGroupListToMeta("LocationListMeta", Me.SelectedSingleGroup, MyProject.MetaLocationTemplate)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Saves the checked elements as a new group built from a property copy of the current one,
    ''' then gives it its own name, path and description.
    ''' </summary>
    Private Function SaveIndivisualModifiedLocationGroupAs() As Boolean
        Dim strGroupName As String = InputBox("Please input a name for the new group.", "Group Editor", Me.SelectedSingleGroup.GroupListName)
        ' An empty name, including the empty string InputBox returns on cancel, exits with the
        ' Boolean default False, so the Closing handler cancels the close.
        If Len(strGroupName) = 0 Then Exit Function
        Dim strFullPath As String
        Dim ListOfSelectedItem As ArrayList
        Dim nTotItem, nCnt As Integer
        Dim objNewIndivisualGroup As clsGeneralGroup
        Try


            With SaveFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Save a Location group list template file"
                .Filter = "Location File (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = strGroupName & ".xml"
            End With
            ' Cancelling the file dialog likewise returns False and keeps the form open.
            If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.Cancel Then Return False

            ' The full path becomes the new group's GroupListPath and is the target of the file
            ' write.
            strFullPath = System.IO.Path.GetFullPath(SaveFileDialog1.FileName)


            nCnt = 0
            nTotItem = chklstLocation.Items.Count - 1

            ListOfSelectedItem = New ArrayList
            ListOfSelectedItem.Clear()
            For nCnt = 0 To nTotItem
                If chklstLocation.GetItemCheckState(nCnt) = System.Windows.Forms.CheckState.Checked Then
                    ListOfSelectedItem.Add(aLocationList_CurrentSelected.Item(nCnt))
                End If
            Next nCnt

            objNewIndivisualGroup = New clsGeneralGroup
            objNewIndivisualGroup.CopyAllGroupPropertiesFrom(Me.SelectedSingleGroup)
            objNewIndivisualGroup.GroupListName = strGroupName
            objNewIndivisualGroup.GroupListPath = strFullPath
            ' For example, an original named North whose copied description is Sites gives
            ' Modified from North Sites.
            objNewIndivisualGroup.GroupDescription = "Modified from " & Me.SelectedSingleGroup.GroupListName & " " & objNewIndivisualGroup.GroupDescription
            objNewIndivisualGroup.LastModifiedBy = g_objEpiphinyConfig.DefaultUserName
            objNewIndivisualGroup.LastModifiedOn = Now

            If SaveLocationGroupSingle(ListOfSelectedItem, True, objNewIndivisualGroup.GroupListPath, objNewIndivisualGroup, False) = False Then
                Return False
            End If
            ' The file is already written at this point. The flag is cleared only once the
            ' metadata insert below succeeds, so a failed insert leaves the changes pending.
            If InsertAndSaveSingleGroupListToMeta("LocationListMeta", objNewIndivisualGroup, MyProject.MetaLocationTemplate) = False Then
                Return False
            End If
            ' Clearing GroupChanged here also disables the save options.
            Me.GroupChanged = False
            Return True


        Catch ex As Exception
            MessageBox.Show(Err.Description, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
End Class

End Namespace
