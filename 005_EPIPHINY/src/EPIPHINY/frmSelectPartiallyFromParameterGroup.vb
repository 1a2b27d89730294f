' Lets the user tick which parameters of one parameter group stay selected, then applies the
' result on close according to the chosen save option. The caller fills
' aParameterList_CurrentSelected and SelectedSingleGroup before showing the form. Load mirrors
' that list into chklstParameter in order, so row i stands for list element i. The selection
' buttons and row clicks set GroupChanged, which enables the save options. The Closing handler
' then writes the checked subset to the group's file or to a new file, or copies it back into the
' elements' Selected flags, and SaveUpdated and UsingInstantChanges tell the caller which of these
' happened.
Imports EltaTix

Namespace EPIPHINY
Public Class frmSelectPartiallyFromParameterGroup


#Region "Initial Declaration"
    ''' <summary>
    ''' Group being edited. Save overwrites its file and metadata, while Save As copies it into a
    ''' new group and leaves this object as it was.
    ''' </summary>
    Private m_objSelectedSingleGroup As clsGeneralGroup
    Private m_SaveUpdated As Boolean
    Private m_blnChanged As Boolean
    Private m_blnTempGroup As Boolean
    Private strMsg As String
    Private strTitle As String
    Private userReply As DialogResult

    ''' <summary>
    ''' The caller fills this before Load. Each element must expose a Selected property, which is
    ''' read and written late-bound, and the row order in chklstParameter follows this list's order.
    ''' </summary>
    Public aParameterList_CurrentSelected As New ArrayList

    Public Property SelectedSingleGroup() As clsGeneralGroup
        Get
            Return m_objSelectedSingleGroup
        End Get
        Set(ByVal Value As clsGeneralGroup)
            m_objSelectedSingleGroup = Value
        End Set
    End Property

    ''' <summary>
    ''' Set True only when the Closing handler applied the changes through one of the save options;
    ''' the caller reads it after the form closes.
    ''' </summary>
    Public Property SaveUpdated() As Boolean
        Get
            Return m_SaveUpdated
        End Get
        Set(ByVal Value As Boolean)
            m_SaveUpdated = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter also enables or disables grpSaveOptions, so a save option can only be chosen once
    ''' something has changed.
    ''' </summary>
    Public Property GroupChanged() As Boolean
        Get
            Return m_blnChanged
        End Get
        Set(ByVal Value As Boolean)
            m_blnChanged = Value
            If m_blnChanged Then
                grpSaveOptions.Enabled = True
            Else
                grpSaveOptions.Enabled = False
            End If
        End Set
    End Property

    ''' <summary>
    ''' True when the temporary option was used: the changes live only in the elements' Selected
    ''' flags, not in any file.
    ''' </summary>
    Public Property UsingInstantChanges() As Boolean
        Get
            Return m_blnTempGroup

        End Get
        Set(ByVal Value As Boolean)
            m_blnTempGroup = Value
        End Set
    End Property

#End Region

    Private Sub btnAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAll.Click

        Try
            Dim intCnt As Integer = 0
            ' With an empty list the loop body never runs, so GroupChanged stays False and the
            ' save options stay disabled.
            Dim checkedListCount As Integer = chklstParameter.Items.Count - 1
            For intCnt = 0 To checkedListCount
                chklstParameter.SetItemChecked(intCnt, True)
                Me.GroupChanged = True
            Next

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub btnNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNone.Click
        Try
            Dim intCnt As Integer = 0
            Dim checkedListCount As Integer = chklstParameter.Items.Count - 1
            For intCnt = 0 To checkedListCount
                chklstParameter.SetItemChecked(intCnt, False)
                Me.GroupChanged = True
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub btnInverse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInverse.Click
        Try
            Dim intCnt As Integer = 0
            Dim checkedListCount As Integer = chklstParameter.Items.Count - 1
            For intCnt = 0 To checkedListCount
                ' Only Checked counts as on, so an indeterminate row becomes checked.
                If Me.chklstParameter.GetItemCheckState(intCnt) = CheckState.Checked Then
                    chklstParameter.SetItemChecked(intCnt, False)
                Else
                    chklstParameter.SetItemChecked(intCnt, True)

                End If
                Me.GroupChanged = True
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub frmQueryGroupSelectorParameter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' Start clean so the caller sees SaveUpdated and UsingInstantChanges as True only if
            ' this session's Closing handler set them.
            Me.GroupChanged = False
            Me.SaveUpdated = False
            Me.UsingInstantChanges = False
            Dim intCnt As Integer = 0
            For intCnt = 0 To Me.aParameterList_CurrentSelected.Count - 1
                ' The element itself is added, so the row text comes from its ToString and the row
                ' index matches the list index that the save paths rely on.
                chklstParameter.Items.Add(aParameterList_CurrentSelected.Item(intCnt))
                If aParameterList_CurrentSelected(intCnt).Selected Then
                    chklstParameter.SetItemChecked(intCnt, True)
                Else : chklstParameter.SetItemChecked(intCnt, False)
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(Err.Description, "ERROR" & Err.Number.ToString, MessageBoxButtons.OK)
            ' GroupChanged is normally still False here, so the Closing handler skips saving.
            Me.Close()
        End Try

    End Sub

    Private Sub frmQueryGroupSelectorParameter_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        Try
            ' Runs for every way of closing (OK, Cancel or the window's close box). Nothing is
            ' applied unless a change was made, and nothing is applied if no option button is
            ' checked.
            If Me.GroupChanged Then

                If Me.optSave.Checked Then
                    ' A failed save cancels the close, so the user can retry or pick another
                    ' option.
                    If WriteIndivisualModifiedParameterGroup() Then
                        SaveUpdated = True
                    Else : e.Cancel = True
                    End If

                ElseIf Me.optSaveAs.Checked Then
                    ' An empty name, a cancelled file dialog or a failed write each return False
                    ' and keep the form open.
                    If Me.SaveIndivisualModifiedParameterGroupAs() Then
                        SaveUpdated = True
                    Else : e.Cancel = True : SaveUpdated = False
                    End If

                ElseIf Me.optSaveTemp.Checked Then
                    UsingInstantChanges = True
                    SaveUpdated = True
                    Dim intCnt As Integer = 0
                    ' Copies each row's check back into the matching element by index; nothing is
                    ' written to disk.
                    For intCnt = 0 To Me.aParameterList_CurrentSelected.Count - 1
                        If Me.chklstParameter.GetItemChecked(intCnt) Then
                            Me.aParameterList_CurrentSelected(intCnt).Selected = True
                        Else
                            Me.aParameterList_CurrentSelected(intCnt).Selected = False

                        End If
                    Next

                End If

            End If

        Catch ex As Exception
            ' The error is shown, but the close is not cancelled here.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try


    End Sub

    Private Sub chklstParameter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chklstParameter.SelectedIndexChanged
        ' Any change of the selected row counts as a change, even when no check mark was toggled.
        GroupChanged = True
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Yes clears GroupChanged so Closing skips saving. No leaves it set, so Closing still
        ' applies the chosen save option. Cancel keeps the form open.
        If GroupChanged Then
            Dim reply As DialogResult = MessageBox.Show("Do you want to leave without saving the changes?", "Select parameter from group", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If reply = DialogResult.Cancel Then Exit Sub
            If reply = DialogResult.Yes Then : Me.GroupChanged = False : Me.SaveUpdated = False

            End If

        End If
        Me.Close()
    End Sub


    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' Saving is left to the Closing handler.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Overwrites the edited group's own file with only the checked elements, then registers the
    ''' group in the ParameterListMeta metadata. It returns False if either step fails, which keeps
    ''' the form open.
    ''' </summary>
    Private Function WriteIndivisualModifiedParameterGroup() As Boolean
        Try
            Dim intCnt As Integer = 0
            Dim checkedListCount As Integer = chklstParameter.Items.Count - 1
            Dim aParameterList_CurrentSelected_Temp As New ArrayList
            aParameterList_CurrentSelected_Temp.Clear()
            For intCnt = 0 To checkedListCount
                If Me.chklstParameter.GetItemCheckState(intCnt) = CheckState.Checked Then
                    aParameterList_CurrentSelected_Temp.Add(aParameterList_CurrentSelected.Item(intCnt))
                End If
            Next
            ' The shared group object is changed before the write, and every call appends another
            ' suffix: for example, "Raw" becomes "Raw (updated) ".
            SelectedSingleGroup.GroupDescription = SelectedSingleGroup.GroupDescription & " (updated) "
            SelectedSingleGroup.LastModifiedBy = g_objEpiphinyConfig.DefaultUserName
            SelectedSingleGroup.LastModifiedOn = Now
            If SaveParameterGroupSingle(aParameterList_CurrentSelected_Temp, True, SelectedSingleGroup.GroupListPath, SelectedSingleGroup, False) = False Then Return False
            Return InsertAndSaveSingleGroupListToMeta("ParameterListMeta", SelectedSingleGroup, MyProject.MetaParameterTemplate)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try


    End Function

    Private Function SaveIndivisualModifiedParameterGroupAs() As Boolean

        ' InputBox returns an empty string when cancelled, so cancelling and entering no name both
        ' end here with False.
        Dim strNewGroup As String = InputBox("Please input a name for the new group.", "Group Editor", SelectedSingleGroup.GroupListName)
        If Len(strNewGroup) = 0 Then Return False

        Try

            With SaveFileDialog1
                .InitialDirectory = GetInitialFolderWithPreferred(MyProject.DirectoryOfMetaParameter)
                .Title = "Save a Parameter group list template file"
                .Filter = "Parameter File (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = strNewGroup & ".xml"
            End With

            If SaveFileDialog1.ShowDialog = DialogResult.Cancel Then
                Return False
            End If
            ' Turns the chosen file name into an absolute path, which is stored as the new group's
            ' GroupListPath.
            Dim strPath As String = System.IO.Path.GetFullPath(SaveFileDialog1.FileName)

            Dim intCnt As Integer = 0
            Dim aParameterList_CurrentSelected_Temp As New ArrayList
            aParameterList_CurrentSelected_Temp.Clear()
            For intCnt = 0 To chklstParameter.Items.Count - 1
                If Me.chklstParameter.GetItemCheckState(intCnt) = CheckState.Checked Then
                    aParameterList_CurrentSelected_Temp.Add(aParameterList_CurrentSelected.Item(intCnt))
                End If
            Next
            ' The changes go into a copy, so SelectedSingleGroup keeps its own name and path. For
            ' example, group "Flow" described as "Raw" gives the description "Modified from Flow
            ' Raw".
            Dim objTmpGroup As New clsGeneralGroup
            objTmpGroup.CopyAllGroupPropertiesFrom(SelectedSingleGroup)
            objTmpGroup.GroupListName = strNewGroup
            objTmpGroup.GroupListPath = strPath
            objTmpGroup.GroupDescription = "Modified from " & SelectedSingleGroup.GroupListName & " " & objTmpGroup.GroupDescription
            objTmpGroup.LastModifiedBy = g_objEpiphinyConfig.DefaultUserName
            objTmpGroup.LastModifiedOn = Now
            If SaveParameterGroupSingle(aParameterList_CurrentSelected_Temp, True, objTmpGroup.GroupListPath, objTmpGroup, False) = False Then Return False
            ' The new file now exists. The edits count as saved only once it is registered, so a
            ' failed registration leaves them pending.
            If InsertAndSaveSingleGroupListToMeta("ParameterListMeta", objTmpGroup, MyProject.MetaParameterTemplate) = False Then Return False
            ' Unlike the plain Save path, this one clears GroupChanged.
            Me.GroupChanged = False
            Return True
        Catch ex As Exception
            ' Failures from the dialog, the copy or the save are all reported as a metadata error
            ' and return False.
            MessageBox.Show("Can't update the GroupList meta template." & vbCrLf & Err.Description, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

End Class
End Namespace
