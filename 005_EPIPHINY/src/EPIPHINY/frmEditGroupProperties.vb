' Edits the metadata properties of one group at a time, chosen from a combo box filled from
' GroupMetaArrayList, and writes the whole list back to the meta file. Callers must set
' GroupMetaArrayList, GroupMetaSelectedIndex and GroupAsValidValueList or GroupAsParameter before
' the form loads, and can read NeedRefresh afterwards. Edits are detected by building a temporary
' group from the controls and comparing it with objSelectedTargetGroup. The save prompt is shown
' when the form closes and when the selection changes. A status-bar panel set keeps a 20-slot ring
' of messages that the user can step back and forth through.
Option Strict On
Option Explicit On

Imports EltaTix
Namespace EPIPHINY
Public Class frmEditGroupProperties

#Region "Class Level Variables"

    ''' <summary>
    ''' Sticky change flag: once True, ExamGroupPropertiesChange returns True without comparing
    ''' again. It is cleared at load, after a successful save and on every group switch.
    ''' </summary>
    Private m_blnItemChanged As Boolean
    Private m_blnGroupAsParameter As Boolean
    ''' <summary>
    ''' Groups in combo order. At save it is cleared and refilled from the combo items, so a list
    ''' the caller passed in is refilled in place.
    ''' </summary>
    Private m_aGroupMeta As New ArrayList
    ''' <summary>
    ''' Read only at load. An index outside the list throws there, which shows an error and closes
    ''' the form.
    ''' </summary>
    Private m_intSelectIndex As Integer
    Private m_blnNeedRefresh As Boolean

    ''' <summary>
    ''' The group whose values the controls show. A save writes the control values into this object.
    ''' </summary>
    Public objSelectedTargetGroup As clsGeneralGroup
    ''' <summary>Set by the valid-value list panel: the group is listed in the valid-value list meta
    ''' and its file has no header to rewrite.</summary>
    Public GroupAsValidValueList As Boolean

    Private strMsg As String
    Private strTitle As String
    Private diaResponse As System.Windows.Forms.DialogResult

    ''' <summary>
    ''' Message ring with indexes 0 to 19, so UBound returns 19 in the wrap arithmetic below.
    ''' </summary>
    Private strAllMsgs(19) As String
    ''' <summary>
    ''' Running count of error messages, used only for the "Error (n)" prefix.
    ''' </summary>
    Private intErrMsgCount As Integer
    ''' <summary>
    ''' Next slot to write in strAllMsgs.
    ''' </summary>
    Private intAllMsgCount As Integer
    ''' <summary>
    ''' Slot currently shown in stpMessage, moved by the back and next panels.
    ''' </summary>
    Private intMsgIndex As Integer
    ''' <summary>
    ''' Stays False during load, because setting SelectedIndex there raises SelectedIndexChanged,
    ''' which must not prompt or repopulate the controls.
    ''' </summary>
    Private blnStartReact As Boolean

    ''' <summary>
    ''' Meta list type and template path are fixed at load and used by every save.
    ''' </summary>
    Private strGroupMetaType As String = ""
    Private strGroupMetaTemplatePath As String = ""

#End Region

#Region "Properties"

    ''' <summary>
    ''' check whether this group is changed or not 
    ''' </summary>
    Public Property GroupChanged() As Boolean
        Get
            Return Me.m_blnItemChanged
        End Get
        Set(ByVal Value As Boolean)
            Me.m_blnItemChanged = Value
        End Set
    End Property

    ''' <summary>
    ''' check wether this group is a group as parameter 
    ''' </summary>
    Public Property GroupAsParameter() As Boolean
        Get
            Return Me.m_blnGroupAsParameter
        End Get
        Set(ByVal Value As Boolean)
            Me.m_blnGroupAsParameter = Value
        End Set
    End Property

    ''' <summary>
    ''' the arraylist to store all group meta 
    ''' </summary>
    Public Property GroupMetaArrayList() As ArrayList
        Get
            Return Me.m_aGroupMeta
        End Get
        Set(ByVal Value As ArrayList)
            Me.m_aGroupMeta = Value
        End Set
    End Property

    ''' <summary>
    ''' the index for the selected group meta 
    ''' </summary>
    Public Property GroupMetaSelectedIndex() As Integer
        Get
            Return Me.m_intSelectIndex
        End Get
        Set(ByVal Value As Integer)
            Me.m_intSelectIndex = Value
        End Set
    End Property

    ''' <summary>
    ''' check whether need to refresh the list after change 
    ''' </summary>
    Public Property NeedRefresh() As Boolean
        Get
            Return Me.m_blnNeedRefresh
        End Get
        Set(ByVal Value As Boolean)
            Me.m_blnNeedRefresh = Value
        End Set
    End Property


#End Region

#Region "Form Level Functions"


    ''' <summary>
    ''' Offers to save pending edits on close. Yes saves, and a failed save cancels the close. No
    ''' closes. Cancel keeps the form open. If the controls hold an empty name or a bad date, the
    ''' check shows a warning and restores that control. The flag then stays False and the form
    ''' closes without a prompt.
    ''' </summary>
    Private Sub frmEditGroupProperties_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try

            If ExamGroupPropertiesChange() = True And GroupChanged() Then
                diaResponse = System.Windows.Forms.MessageBox.Show(strMsg, strTitle, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                If diaResponse = System.Windows.Forms.DialogResult.Yes Then
                    If SaveGroupProperties() = False Then
                        MessageBox.Show("Save group file properties change failed.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' A failed save keeps the form open so the unsaved edits are not lost.
                        e.Cancel = True
                    End If
                End If

                If diaResponse = System.Windows.Forms.DialogResult.No Then
                    e.Cancel = False
                End If

                If diaResponse = System.Windows.Forms.DialogResult.Cancel Then
                    ' Cancel keeps the dialog open.
                    e.Cancel = True
                    Exit Sub
                End If

            Else

                e.Cancel = False

            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Chooses the meta type and template, loads the combo, and shows the group at
    ''' GroupMetaSelectedIndex. The valid-value-list flag takes priority over the parameter flag,
    ''' and the location list is the fallback when neither is set.
    ''' </summary>
    Private Sub frmEditGroupProperties_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            Dim i As Integer

            blnStartReact = False

            strMsg = "Do you want to save the change?"
            strTitle = "EPIPHINY"

            ' GroupAsValidValueList or GroupAsParameter must be set before the form loads. They pick
            ' which meta list type and template the save writes.
            If GroupAsValidValueList Then
                strGroupMetaType = "ValidValueListMeta"
                strGroupMetaTemplatePath = MyProject.MetaValidValueListTemplate
            ElseIf GroupAsParameter Then
                strGroupMetaType = "ParameterListMeta"
                strGroupMetaTemplatePath = MyProject.MetaParameterTemplate
            Else
                strGroupMetaType = "LocationListMeta"
                strGroupMetaTemplatePath = MyProject.MetaLocationTemplate
            End If

            GroupChanged = False
            NeedRefresh = False

            ' add into the combo box 
            For i = 0 To GroupMetaArrayList.Count - 1
                cboTargetGroup.Items.Add(GroupMetaArrayList(i))
            Next i

            ' set the default target group to edit 
            objSelectedTargetGroup = CType(GroupMetaArrayList(GroupMetaSelectedIndex), clsGeneralGroup)
            cboTargetGroup.SelectedIndex = GroupMetaSelectedIndex
            Call PopUpTargerProperties(objSelectedTargetGroup)

            ' Only from here on do selection changes trigger the save prompt and a repopulate.
            blnStartReact = True

        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Copies every property of the given group into the controls. It returns False after showing
    ''' an error if any read throws.
    ''' </summary>
    Private Function PopUpTargerProperties(ByVal objGivenGroup As clsGeneralGroup) As Boolean

        Try

            txtGroupName.Text = objGivenGroup.GroupListName
            lblGroupPath.Text = objGivenGroup.GroupListPath
            chkShared.Checked = objGivenGroup.GroupListAsShared
            chkAsDefault.Checked = objGivenGroup.GroupListAsDefault
            chkAsLibrary.Checked = objGivenGroup.GroupListAsLibrary
            chkCalibrated.Checked = objGivenGroup.GroupListCalibrated

            txtDataSet.Text = objGivenGroup.DataSetPath.ToString
            ' Case-insensitive match with the project's current database: black if equal, red
            ' otherwise.
            If MyProject.ProjectCurrentSelectedDB.ToLower = objGivenGroup.DataSetPath.ToLower Then
                txtDataSet.ForeColor = Drawing.Color.Black
            Else
                txtDataSet.ForeColor = Drawing.Color.Red
            End If
            ' Strikeout marks a missing file, but only for paths without "@" because InStr returns
            ' 0 when "@" is absent. For example, a missing "C:\a.db" is struck out, while any path
            ' containing "@" keeps the regular style.
            If Not System.IO.File.Exists(objGivenGroup.DataSetPath) AndAlso InStr(objGivenGroup.DataSetPath, "@", CompareMethod.Text) = 0 Then
                txtDataSet.Font = New System.Drawing.Font(txtDataSet.Font, Drawing.FontStyle.Strikeout)
            Else
                txtDataSet.Font = New System.Drawing.Font(txtDataSet.Font, Drawing.FontStyle.Regular)
            End If
            txtGroupDescription.Text = objGivenGroup.GroupDescription.ToString
            txtCreatedOn.Text = objGivenGroup.CreatedOn.ToString
            txtCreatedBy.Text = objGivenGroup.CreatedBy
            txtLastModifiedOn.Text = objGivenGroup.LastModifiedOn.ToString
            txtLastModifiedBy.Text = objGivenGroup.LastModifiedBy

            Return True

        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Validates the controls and copies them into objReturnGroup. Each failure (an empty name, or
    ''' a created-on or last-modified text that CDate cannot parse) warns, restores that one control
    ''' from objSelectedTargetGroup and returns False before any field is written, so objReturnGroup
    ''' is left untouched.
    ''' </summary>
    Private Function UpdateGroupProperties(ByRef objReturnGroup As clsGeneralGroup) As Boolean

        Try


            If Len(txtGroupName.Text) = 0 Then
                MessageBox.Show("The group list can't be empty.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtGroupName.Text = objSelectedTargetGroup.GroupListName
                Return False
            End If

            ' tempDate is only a parse check. The real values are parsed again below.
            Dim tempDate As Date
            Try
                tempDate = CDate(txtCreatedOn.Text)
            Catch ex As Exception
                MessageBox.Show("The group list has invalid created on time.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtCreatedOn.Text = objSelectedTargetGroup.CreatedOn.ToString
                Return False
            End Try

            Try
                tempDate = CDate(txtLastModifiedOn.Text)
            Catch ex As Exception
                MessageBox.Show("The group list has invalid LastModified date/time.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtLastModifiedOn.Text = objSelectedTargetGroup.LastModifiedOn.ToString
                Return False
            End Try

            objReturnGroup.GroupListName = txtGroupName.Text
            objReturnGroup.GroupListPath = lblGroupPath.Text
            objReturnGroup.GroupListAsShared = chkShared.Checked
            objReturnGroup.GroupListAsDefault = chkAsDefault.Checked
            objReturnGroup.GroupListAsLibrary = chkAsLibrary.Checked
            objReturnGroup.GroupListCalibrated = chkCalibrated.Checked

            objReturnGroup.DataSetPath = txtDataSet.Text
            objReturnGroup.GroupDescription = txtGroupDescription.Text
            objReturnGroup.CreatedOn = CDate(txtCreatedOn.Text)
            objReturnGroup.CreatedBy = txtCreatedBy.Text

            objReturnGroup.LastModifiedOn = CDate(txtLastModifiedOn.Text)
            objReturnGroup.LastModifiedBy = txtLastModifiedBy.Text

            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' The return value is ignored, so a save failure surfaces only through the messages raised
    ''' inside the save path.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Call SaveGroupProperties()
    End Sub
    ''' <summary>
    ''' Both buttons go through FormClosing and its save prompt.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub
    ''' <summary>
    ''' Writes the controls into the selected group, rebuilds the list from the combo items, then
    ''' writes the meta list. The group's own file header is also written unless the group is a
    ''' valid-value list. If either write returns False, the in-memory group and list already hold
    ''' the new values.
    ''' </summary>
    Private Function SaveGroupProperties() As Boolean

        Try

            Dim i As Integer

            If UpdateGroupProperties(objSelectedTargetGroup) = False Then
                Return False
            End If
            GroupMetaArrayList.Clear()

            For i = 0 To cboTargetGroup.Items.Count - 1
                GroupMetaArrayList.Add(cboTargetGroup.Items(i))
            Next i

            If SaveGeneralGroupMeta(strGroupMetaType, GroupMetaArrayList, strGroupMetaTemplatePath) = False Then
                Return False
            End If

            If Not GroupAsValidValueList AndAlso SetAssociatedInfoToAnySingleGroupFile(objSelectedTargetGroup.GroupListPath, "", objSelectedTargetGroup) = False Then
                Return False
            End If

            ' Tells the caller to reload its view, and clears the flag so closing does not prompt
            ' again.
            NeedRefresh() = True
            GroupChanged() = False
            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' When this runs, SelectedItem is already the new group, but objSelectedTargetGroup and the
    ''' controls still hold the old one. The comparison and any save therefore apply to the group
    ''' being left. The prompt has no Cancel because the selection has already moved. Answering No,
    ''' or a failed save, discards the edits when the new group is shown.
    ''' </summary>
    Private Sub cboTargetGroup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTargetGroup.SelectedIndexChanged

        Try

            If Not blnStartReact Then Exit Sub

            If ExamGroupPropertiesChange() = True And GroupChanged() Then

                strMsg = "Do you want to save the change?"
                strTitle = "EPIPHINY"

                diaResponse = System.Windows.Forms.MessageBox.Show(strMsg, strTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If diaResponse = System.Windows.Forms.DialogResult.Yes Then
                    If SaveGroupProperties() = False Then
                        MessageBox.Show("Save group file properties change failed.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If

            End If

            GroupChanged() = False

            objSelectedTargetGroup = CType(cboTargetGroup.SelectedItem, clsGeneralGroup)
            PopUpTargerProperties(objSelectedTargetGroup)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Returns True if the controls differ from objSelectedTargetGroup. As a side effect it runs
    ''' UpdateGroupProperties, so invalid input shows warnings and resets controls here. In that
    ''' case the flag is left unchanged.
    ''' </summary>
    Private Function ExamGroupPropertiesChange() As Boolean

        ' counting time to skip this sub, if it's already changed 
        If GroupChanged() = True Then Return True

        Try

            ' InitializeAll gives the temporary group defaults for fields the controls do not set
            ' before GroupSimpleAsSameAs compares it.
            Dim objTempGroup As New clsGeneralGroup
            objTempGroup.InitializeAll()

            If UpdateGroupProperties(objTempGroup) Then
                GroupChanged() = Not (objTempGroup.GroupSimpleAsSameAs(objSelectedTargetGroup))
            End If

            Return GroupChanged()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Only the back and next panels act. Clicks on the other panels do nothing.
    ''' </summary>
    Private Sub StatusBar1_PanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick

        If e.StatusBarPanel Is stpBack Then
            Call ShowLastMessage()
        End If

        If e.StatusBarPanel Is stpNext Then
            Call ShowNextMessage()
        End If

        If e.StatusBarPanel Is stpEnd Then
        End If

        If e.StatusBarPanel Is stpMessage Then

        End If

        If e.StatusBarPanel Is stpFront Then

        End If

    End Sub
    ''' <summary>
    ''' Writes into the ring and makes the new slot the shown one. When the count passes 19 it
    ''' wraps: at 20, (20 Mod 19) - 1 = 0, so the 21st message overwrites slot 0.
    ''' </summary>
    Public Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)

        If intAllMsgCount > UBound(strAllMsgs) Then
            intAllMsgCount = (intAllMsgCount Mod UBound(strAllMsgs)) - 1
        End If

        If blnIsItAError Then
            intErrMsgCount = intErrMsgCount + 1
            strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage
        Else
            strAllMsgs(intAllMsgCount) = strGivenMessage
        End If
        stpMessage.Text = strAllMsgs(intAllMsgCount)
        intMsgIndex = intAllMsgCount
        intAllMsgCount = intAllMsgCount + 1

    End Sub
    ''' <summary>
    ''' Steps back one slot, wrapping 0 to 19. It moves only onto a non-empty slot, so before the
    ''' ring has wrapped, back at slot 0 stays put because slot 19 is still Nothing.
    ''' </summary>
    Private Sub ShowLastMessage()


        Dim intTemp As Integer

        intTemp = intMsgIndex

        If intTemp = 0 Then
            intTemp = UBound(strAllMsgs)
        Else
            intTemp = intTemp - 1
        End If

        If ((Not strAllMsgs(intTemp) Is Nothing) AndAlso (Len(strAllMsgs(intTemp)) <> 0)) Then
            stpMessage.Text = strAllMsgs(intTemp)
            intMsgIndex = intTemp
        End If


    End Sub
    ''' <summary>
    ''' Steps forward one slot, wrapping 19 to 0, and stops at an empty slot. For example, with
    ''' three messages and slot 2 shown, slot 3 is Nothing and the display does not change.
    ''' </summary>
    Private Sub ShowNextMessage()

        Dim intTemp As Integer

        intTemp = intMsgIndex

        If intTemp = UBound(strAllMsgs) Then
            intTemp = 0
        Else
            intTemp = intTemp + 1
        End If

        If ((Not strAllMsgs(intTemp) Is Nothing) AndAlso (Len(strAllMsgs(intTemp)) <> 0)) Then
            stpMessage.Text = strAllMsgs(intTemp)
            intMsgIndex = intTemp
        End If

    End Sub

    ''' <summary>
    ''' Replaces the data set path with the project's current database, but only if that file
    ''' exists, and applies the black, regular style that PopUpTargerProperties would give a
    ''' matching, existing path. The change flag is not set here; the comparison on close or switch
    ''' picks up the new path.
    ''' </summary>
    Private Sub txtDataSet_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataSet.DoubleClick

        Try
            If System.IO.File.Exists(MyProject.ProjectCurrentSelectedDB) Then
                txtDataSet.Text = MyProject.ProjectCurrentSelectedDB
                txtDataSet.ForeColor = Drawing.Color.Black
                txtDataSet.Font = New System.Drawing.Font(txtDataSet.Font, Drawing.FontStyle.Regular)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the bulk editor on the same ArrayList reference. If the user cancels, it returns early
    ''' and the Using block disposes the dialog. Otherwise it redisplays the selected combo item and
    ''' marks the form changed unconditionally, so closing or switching will offer a save.
    ''' </summary>
    Private Sub lnkQuickAll_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkQuickAll.LinkClicked

        Try
            Using frmQuickAll As New frmEditAllGroupProperties

            frmQuickAll.GroupMetaArrayList() = GroupMetaArrayList()
            frmQuickAll.ShowDialog()

            If frmQuickAll.UserCanceled Then
                Exit Sub
            End If
            End Using
            objSelectedTargetGroup = CType(cboTargetGroup.SelectedItem, clsGeneralGroup)
            PopUpTargerProperties(objSelectedTargetGroup)
            GroupChanged() = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
End Namespace
