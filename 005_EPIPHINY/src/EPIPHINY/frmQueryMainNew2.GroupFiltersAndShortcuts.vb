' Handles the query window's context menus and shortcut buttons. It deletes the selected query
' template, turns the location and parameter group filters on and off, sets which action each
' shortcut button runs, and runs those actions. Each shortcut button keeps an action ID in its
' Tag, and a paired group box or label keeps a display name in its Tag that the hover handlers
' show as a tooltip. A left click sends the button's action ID to SendShortcutMenuToMenupool, and
' any other click opens a context menu. The two sample-date buttons share menus, so the menus'
' Tags record which button opened them, and grpTime.Tag keeps the click point as text so a
' date-range menu can be shown there later.
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Data.OleDb

Imports System.Drawing
Imports System.Drawing.Point

Namespace EPIPHINY
Partial Public Class frmQueryMainNew2
    Inherits System.Windows.Forms.Form

#Region "    declaration     "


#End Region

#Region "    menu event      "

    ''' <summary>
    ''' Deletes the selected query template. It removes the item from cboQueryTemplate, deletes the
    ''' template's file, saves the remaining items and logs the deletion. When the selected template
    ''' is the only one, nothing is removed: MakeCopyFromLatestTemplate_MetaQueryUI is called
    ''' instead and the deletion is still logged.
    ''' </summary>
    Private Sub cmnuTemplateDeleteFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuTemplateDeleteFile.Click

        Dim iCount As Integer
        ' With an empty list or no selection there is nothing to delete. VB's Or evaluates both
        ' sides, which is harmless here because both are plain property reads.
        If cboQueryTemplate.Items.Count = 0 Or cboQueryTemplate.SelectedIndex = -1 Then
            Exit Sub
        End If
        ' The path is read before any removal because the selection is cleared later, and the log
        ' message needs the name.
        Dim strTemplateName As String = cboQueryTemplate.Items(cboQueryTemplate.SelectedIndex).UITemplatePath
        ' A list holding only one selected template takes this path, so the combo is never emptied
        ' by this handler.
        If cboQueryTemplate.Items.Count = 1 And cboQueryTemplate.SelectedIndex = 0 Then
            MakeCopyFromLatestTemplate_MetaQueryUI(MyProject.MetaUIQueryTemplate)
            Dim myLogItem_CreateNewTemplate As New clsLogItem
            myLogItem_CreateNewTemplate.LogType = "User Interface"
            myLogItem_CreateNewTemplate.LogEvent = "Query Template was deleted: " & strTemplateName
            InsertLogItem(myLogItem_CreateNewTemplate)
            Exit Sub
        End If
        Try
            Dim strCurrentAdgvGridTemplatePath As String = cboQueryTemplate.Items(cboQueryTemplate.SelectedIndex).UITemplatePath
            ' The item is removed before the file is deleted. If File.Delete or the save then
            ' fails, the combo has already lost the item while the file or the saved collection
            ' may still hold it.
            cboQueryTemplate.Items.RemoveAt(cboQueryTemplate.SelectedIndex)
            cboQueryTemplate.SelectedIndex = -1
            ' The existence check means a template whose file is already gone is still removed
            ' from the list without raising an error.
            If File.Exists(strCurrentAdgvGridTemplatePath) Then
                File.Delete(strCurrentAdgvGridTemplatePath)
            End If
            Dim listRemained As New ArrayList
            listRemained.Clear()
            ' The collection is rebuilt from the items left in the combo, in display order. Each
            ' item is cast to clsMetaQueryUITemplate, so an item of any other type throws here and
            ' is reported by the Catch below.
            For iCount = 0 To cboQueryTemplate.Items.Count - 1
                Dim aQueryTemplate As clsMetaQueryUITemplate = cboQueryTemplate.Items(iCount)
                listRemained.Add(aQueryTemplate)
            Next
            ' Saves the remaining templates against MyProject.MetaUIQueryTemplate, so the deleted
            ' entry no longer appears in the saved collection.
            SaveMetaQueryUICollection(listRemained, False, MyProject.MetaUIQueryTemplate)

            Dim myLogItem_CreateNewTemplate As New clsLogItem
            myLogItem_CreateNewTemplate.LogType = "User Interface"
            myLogItem_CreateNewTemplate.LogEvent = "Query Template was deleted: " & strTemplateName
            InsertLogItem(myLogItem_CreateNewTemplate)
        Catch ex As Exception
            ' Inside a Catch, VB fills the Err object from the caught exception, so
            ' Err.Description and Err.Number describe ex.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Exit Sub
    End Sub

    ''' <summary>
    ''' The same toggle also runs when a shortcut button's Tag holds "SetLocationGroupFilter".
    ''' </summary>
    Private Sub cmnuFilterLocation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuFilterLocation.Click
        SetLocationGroupFilter()
    End Sub

    ''' <summary>
    ''' Toggles the location group filter and then rebuilds the single-location list. Turning it off
    ''' loads the list from the default all-locations source, and turning it on loads it from the
    ''' selected group's GroupListPath.
    ''' </summary>
    Private Sub SetLocationGroupFilter()
        Dim iPos As Integer
        Try
            Dim strListPath As String = ""
            ' The flag and captions change before the list is loaded, so an early exit below
            ' leaves them in their new state.
            If LocationGroupFilterIsOn = True Then
                LocationGroupFilterIsOn = False
                cmnuFilterLocation.Text = "Turn Group Filter On"
                optLocation.Text = "Single Location"
                ' strListPath is handed to this call, and a False result stops the method before
                ' the list is rebuilt.
                If GetDefaultAllLocationGroupTemplateOfMyProjectDefaultBD(strListPath) = False Then
                    Exit Sub
                End If
            ElseIf cboLocationGroup.SelectedIndex <> -1 Then
                LocationGroupFilterIsOn = True
                cmnuFilterLocation.Text = "Turn Group Filter Off"
                ' The asterisk on the option caption is the visible sign that the group filter is
                ' on.
                optLocation.Text = "Single Location (*)"
                strListPath = cboLocationGroup.Items(cboLocationGroup.SelectedIndex).GroupListPath
            End If


            ' aLocationList_CurrentSelected is a form-level list shared with the combo builder.
            ' iPos is never assigned here and is passed to the combo builder unchanged, so any
            ' position it holds comes from this call.
            If PopulateSingleLocationArrayList(strListPath, _
                                                aLocationList_CurrentSelected, _
                                                iPos) = False Then
                Exit Sub
            Else
                PopulateSingleLocationComboBoxBasedOnArrayList(aLocationList_CurrentSelected, _
                                                                iPos)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    Private Sub cmnuFilterParameter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuFilterParameter.Click
        SetParameterGroupFilter()
    End Sub

    ''' <summary>
    ''' Mirrors SetLocationGroupFilter for parameters, using ParameterGroupFilterIsOn,
    ''' cboParameterGroup and aParameterList_CurrentSelected, with the same order of steps and the
    ''' same early exits.
    ''' </summary>
    Private Sub SetParameterGroupFilter()
        Dim iPos As Integer
        Try

            Dim strListPath As String = ""
            If ParameterGroupFilterIsOn = True Then
                ParameterGroupFilterIsOn = False
                cmnuFilterParameter.Text = "Turn Group Filter On"
                optParameter.Text = "Single Parameter"
                If GetDefaultAllParameterGroupTemplateOfMyProjectDefaultBD(strListPath) = False Then
                    Exit Sub
                End If
            ElseIf cboParameterGroup.SelectedIndex <> -1 Then
                ParameterGroupFilterIsOn = True
                cmnuFilterParameter.Text = "Turn Group Filter Off"
                optParameter.Text = "Single Parameter (*)"
                strListPath = cboParameterGroup.Items(cboParameterGroup.SelectedIndex).GroupListPath
            End If
            If PopulateSingleParameterArrayList(strListPath, _
                                                aParameterList_CurrentSelected, _
                                                iPos) = False Then
                Exit Sub
            Else
                PopulateSingleParameterComboBoxBasedOnArrayList(aParameterList_CurrentSelected, _
                                                                iPos)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Configures one of the two sample-date shortcut buttons. ctxSampleDate.Tag, set by the
    ''' right-click handlers, says which button opened the menu. That choice picks the session name
    ''' passed to the dialog, and after a save it decides which button and label receive the result.
    ''' </summary>
    Private Sub cmnuShortcutManageSampleDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuShortcutManageSampleDate.Click
        Try

            Dim aForm As New frmShortcutManage

            ' If the Tag holds neither button name, SelectedModuleSessionName is left unset before
            ' the dialog opens.
            If ctxSampleDate.Tag = "btnShortcutDate_Start" Then
                aForm.SelectedModuleSessionName = "QueryWindowSampleDate_Start"
            End If

            If ctxSampleDate.Tag = "btnShortcutDate_End" Then
                aForm.SelectedModuleSessionName = "QueryWindowSampleDate_End"
            End If
            aForm.LabelMessage = "Choose the short cut menu to show up at the Query Define window"
            aForm.ShowDialog()
            ' ShowDialog blocks until the dialog closes, so SaveUpdated and the selected values
            ' are final here. The button's Tag gets the action ID and the label's Tag gets the
            ' tooltip text.
            If aForm.SaveUpdated = True Then
                If ctxSampleDate.Tag = "btnShortcutDate_Start" Then
                    btnShortcutDate_Start.Tag = aForm.SelectedModuleName
                    lblSampleDateSatrt.Tag = aForm.SelectedModuleDisplayName
                    Exit Sub
                End If


                If ctxSampleDate.Tag = "btnShortcutDate_End" Then
                    btnShortcutDate_End.Tag = aForm.SelectedModuleName
                    lblSampleDateEnd.Tag = aForm.SelectedModuleDisplayName
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' After a save, btnShortcutLocation.Tag holds the action ID that a left click dispatches, and
    ''' grpLocation.Tag holds the name its hover tooltip shows.
    ''' </summary>
    Private Sub cmnuShortcutManageLocation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuShortcutManageLocation.Click
        Try
            Dim aForm As New frmShortcutManage
            aForm.SelectedModuleSessionName = "QueryWindowLocation"
            aForm.LabelMessage = "Choose the module to show up at the location management tab"
            aForm.ShowDialog()
            If aForm.SaveUpdated = True Then
                btnShortcutLocation.Tag = aForm.SelectedModuleName
                grpLocation.Tag = aForm.SelectedModuleDisplayName
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Same as the location handler, but stores into btnShortcutParameter.Tag and grpParameter.Tag.
    ''' </summary>
    Private Sub cmnuShortcutManageParameter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuShortcutManageParameter.Click
        Try
            Dim aForm As New frmShortcutManage
            aForm.SelectedModuleSessionName = "QueryWindowParameter"
            aForm.LabelMessage = "Choose the short cut menu to show up at the Query Define window"
            aForm.ShowDialog()
            If aForm.SaveUpdated = True Then
                btnShortcutParameter.Tag = aForm.SelectedModuleName
                grpParameter.Tag = aForm.SelectedModuleDisplayName
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

#End Region

#Region "btn shortcut"

#Region "   	mouse hover     "
    ''' <summary>
    ''' The tooltip text comes from the display name stored by the shortcut-manage handler. If that
    ''' Tag is Nothing, ToString throws and the Catch shows an error box instead of a tooltip.
    ''' </summary>
    Private Sub btnShortcutLocation_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShortcutLocation.MouseHover
        Try
            ToolTip_frmQ.SetToolTip(btnShortcutLocation, grpLocation.Tag.ToString)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Same as the location hover, reading grpParameter.Tag.
    ''' </summary>
    Private Sub btnShortcutParameter_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShortcutParameter.MouseHover
        Try
            ToolTip_frmQ.SetToolTip(btnShortcutParameter, grpParameter.Tag.ToString)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Reads lblSampleDateSatrt.Tag, the label that cmnuShortcutManageSampleDate_Click fills for
    ''' the start button.
    ''' </summary>
    Private Sub btnShortcutDate_Start_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShortcutDate_Start.MouseHover
        Try
            ToolTip_frmQ.SetToolTip(btnShortcutDate_Start, lblSampleDateSatrt.Tag.ToString)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Reads lblSampleDateEnd.Tag, filled for the end button.
    ''' </summary>
    Private Sub btnShortcutDate_End_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShortcutDate_End.MouseHover
        Try
            ToolTip_frmQ.SetToolTip(btnShortcutDate_End, lblSampleDateEnd.Tag.ToString)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

#End Region
#Region "   	mouse click     "
    ''' <summary>
    ''' A left click runs the action named in the button's Tag. Any other button opens the group
    ''' options menu at the click point, in coordinates relative to the button.
    ''' </summary>
    Private Sub btnShortcutLocation_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnShortcutLocation.MouseDown
        Try
            If e.Button = Windows.Forms.MouseButtons.Left Then
                SendShortcutMenuToMenupool(btnShortcutLocation.Tag.ToString)
            Else
                ctxGroupOptions_Location.Show(btnShortcutLocation, New Point(e.X, e.Y))
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Same split as the location button, using the parameter button's Tag and
    ''' ctxGroupOptions_Parameter.
    ''' </summary>
    Private Sub btnShortcutParameter_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnShortcutParameter.MouseDown
        Try
            If e.Button = Windows.Forms.MouseButtons.Left Then
                SendShortcutMenuToMenupool(btnShortcutParameter.Tag.ToString)
            Else
                ctxGroupOptions_Parameter.Show(btnShortcutParameter, New Point(e.X, e.Y))
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' A left click records the click point and tags both date-range menus with this button's name
    ''' before dispatching. This is needed because ShowPredefinedSampleDateRange and
    ''' ShowPredefinedSampleDateRangeUntil take no arguments and read both from these Tags. A right
    ''' click instead tags ctxSampleDate so the manage handler knows which button to configure.
    ''' </summary>
    Private Sub btnShortcutDate_Start_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnShortcutDate_Start.MouseDown
        Try
            If e.Button = Windows.Forms.MouseButtons.Left Then
                ' Stored as text in the form "X : Y". For example, a click at (12, 7) stores "12 :
                ' 7".
                grpTime.Tag = e.X.ToString & " : " & e.Y.ToString
                ctxSimpleSampleDateGroup.Tag = "btnShortcutDate_Start"
                ctxSimpleSampleDateGroupUntil.Tag = "btnShortcutDate_Start"
                SendShortcutMenuToMenupool(btnShortcutDate_Start.Tag.ToString)
            Else
                ctxSampleDate.Tag = "btnShortcutDate_Start"
                ctxSampleDate.Show(btnShortcutDate_Start, New Point(e.X, e.Y))
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Same as the start button, but records "btnShortcutDate_End" so the menus anchor to the end
    ''' button.
    ''' </summary>
    Private Sub btnShortcutDate_End_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnShortcutDate_End.MouseDown
        Try
            If e.Button = Windows.Forms.MouseButtons.Left Then
                grpTime.Tag = e.X.ToString & " : " & e.Y.ToString
                ctxSimpleSampleDateGroup.Tag = "btnShortcutDate_End"
                ctxSimpleSampleDateGroupUntil.Tag = "btnShortcutDate_End"
                SendShortcutMenuToMenupool(btnShortcutDate_End.Tag.ToString)
            Else
                ctxSampleDate.Tag = "btnShortcutDate_End"
                ctxSampleDate.Show(btnShortcutDate_End, New Point(e.X, e.Y))
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Maps an action ID from a button's Tag to the routine that runs it. Both sides are
    ''' upper-cased, so the match ignores case: "setlocationgroupfilter" matches the
    ''' SetLocationGroupFilter case. An ID that matches no case does nothing.
    ''' </summary>
    Private Sub SendShortcutMenuToMenupool(ByVal strGivenMenuID As String)
        Try
            Select Case strGivenMenuID.ToUpper
                Case "EditParameterGroup".ToUpper
                    EditParameterGroup()
                    Exit Sub

                Case "EditLocationGroup".ToUpper
                    EditLocationGroup()
                    Exit Sub

                Case "ViewParameterGroup".ToUpper
                    ViewParameterGroup()
                    Exit Sub

                Case "ViewLocationGroup".ToUpper
                    ViewLocationGroup()
                    Exit Sub

                Case "SelectFromParameterGroup".ToUpper
                    SelectFromParameterGroup()
                    Exit Sub

                Case "SelectFromLocationGroup".ToUpper
                    SelectFromLocationGroup()
                    Exit Sub

                Case "CreateNewParameterGroup".ToUpper
                    CreateNewParameterGroup()
                    Exit Sub

                Case "CreateNewLocationGroup".ToUpper
                    CreateNewLocationGroup()
                    Exit Sub

                Case "SetParameterGroupFilter".ToUpper

                    SetParameterGroupFilter()
                    Exit Sub

                Case "SetLocationGroupFilter".ToUpper
                    SetLocationGroupFilter()
                    Exit Sub

                Case "CreateNewSampleDateGroup".ToUpper
                    CreateNewSampleDateGroup()
                    Exit Sub

                Case "ShowPredefinedSampleDateRange".ToUpper
                    ShowPredefinedSampleDateRange()
                    Exit Sub
                Case "ShowPredefinedSampleDateRangeUntil".ToUpper
                    ShowPredefinedSampleDateRangeUntil()
                    Exit Sub
            End Select
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Reads the click point back from grpTime.Tag. For "12 : 7", InStr finds " : " at position 3,
    ''' Mid(s, 1, 3) gives "12 ", which CInt turns into 12, and Mid(s, 6) gives "7". The menu then
    ''' opens at (12, 7) on the button named in its Tag.
    ''' </summary>
    Private Sub ShowPredefinedSampleDateRange()
        Dim iLeft As Integer
        Dim iTop As Integer
        Try
            Dim sMyString As String = grpTime.Tag.ToString
            iLeft = CInt(Mid(sMyString, 1, InStr(sMyString, " : ")))
            iTop = CInt(Mid(sMyString, InStr(sMyString, " : ") + 3))

            ' The point is relative to the button that was clicked, so the menu is anchored to
            ' that same button and opens where the click happened.
            If ctxSimpleSampleDateGroup.Tag = "btnShortcutDate_Start" Then
                ctxSimpleSampleDateGroup.Show(btnShortcutDate_Start, New Point(iLeft, iTop))
                Exit Sub
            End If

            If ctxSimpleSampleDateGroup.Tag = "btnShortcutDate_End" Then
                ctxSimpleSampleDateGroup.Show(btnShortcutDate_End, New Point(iLeft, iTop))
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same parsing and anchoring as ShowPredefinedSampleDateRange, but for
    ''' ctxSimpleSampleDateGroupUntil and its own Tag.
    ''' </summary>
    Private Sub ShowPredefinedSampleDateRangeUntil()
        Dim iLeft As Integer
        Dim iTop As Integer
        Try
            Dim sMyString As String = grpTime.Tag.ToString
            iLeft = CInt(Mid(sMyString, 1, InStr(sMyString, " : ")))
            iTop = CInt(Mid(sMyString, InStr(sMyString, " : ") + 3))

            If ctxSimpleSampleDateGroupUntil.Tag = "btnShortcutDate_Start" Then
                ctxSimpleSampleDateGroupUntil.Show(btnShortcutDate_Start, New Point(iLeft, iTop))
                Exit Sub
            End If

            If ctxSimpleSampleDateGroupUntil.Tag = "btnShortcutDate_End" Then
                ctxSimpleSampleDateGroupUntil.Show(btnShortcutDate_End, New Point(iLeft, iTop))
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region 'btn shortcut

#Region "   	contextmenu for QueryDefine.data     "


    ''' <summary>
    ''' Opens the attribute filter for the table named by gTDATA. Show is modeless, so this returns
    ''' at once and the query window stays usable. The form is created outside the Try, so only
    ''' errors from Show reach the message box.
    ''' </summary>
    Private Sub cmnuSetFieldFilter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSetFieldFilter.Click
        Dim aForm As New frmAttributeFilter
        aForm.SelectedTableName = gTDATA

        Try
            aForm.Show()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

#End Region

End Class
End Namespace
