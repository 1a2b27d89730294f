' Lets the query form choose either a single location or a location group, and either a single
' parameter or a parameter group, and also handles the medium restriction and the start and end
' date pickers. Clicking or opening a combo box checks its radio option. Each option's Click and
' CheckedChanged events call a handler that sets the paired option to the opposite state. The
' shared flag blnAllControlStartReactNow guards those handlers so that the change they make
' themselves does not bounce back. Picking a group loads its list through the
' PopulateSingle…ArrayList helpers. The date pickers mirror their value into a text box and
' year/month/day combos, using blnDateTimePickerReactNow to stop the combo updates from feeding
' back.
Namespace EPIPHINY
Partial Public Class frmQueryMainNew2
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "


#End Region


#Region "Advanced Query Form Default Options "

#End Region

#Region "Location Group Variables"
    ''' <summary>
    ''' Clicking or opening the single-location combo checks the Location option, and its
    ''' CheckedChanged handler then unchecks Location Group.
    ''' </summary>
    Private Sub cboLocation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLocation.Click
        optLocation.Checked = True
    End Sub
    Private Sub cboLocation_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLocation.DropDown
        optLocation.Checked = True
    End Sub

    ''' <summary>
    ''' Clears the error marks on both location combos, then either restores the prompt tooltip or
    ''' shows the chosen group's name as the tooltip. The group's list is loaded only while the
    ''' Location Group option is checked, so picking a group while single Location is active changes
    ''' nothing else.
    ''' </summary>
    Private Sub cboLocationGroup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLocationGroup.SelectedIndexChanged
        Dim LoadLocPath As String

        Try
            ErrorProvider1.SetError(cboLocationGroup, "")
            ErrorProvider1.SetError(cboLocation, "")

            ' The label and UsingPartialLocationGroup are reset on every selection change, so a
            ' partial-group state left from earlier is dropped before anything is loaded.
            optLocationGroup.Text = " Location Group"
            UsingPartialLocationGroup = False

            ' An index of -1 means no group is selected, so only the prompt tooltip is set.
            If cboLocationGroup.SelectedIndex = -1 Then
                ToolTip_frmQ.SetToolTip(cboLocationGroup, "Pick up a predefined location group")
                Exit Sub
            End If


            Dim cboLocationGroup_SelectedItem As String

            cboLocationGroup_SelectedItem = cboLocationGroup.SelectedItem.ToString


            ToolTip_frmQ.SetToolTip(cboLocationGroup, cboLocationGroup_SelectedItem)

            If optLocationGroup.Checked = True Then
                ' SelectedItem is used late bound here, so each item in cboLocationGroup must
                ' expose GroupListPath and GroupListAvailable. Any other item type raises an
                ' exception that the Catch below reports.
                LoadLocPath = cboLocationGroup.SelectedItem.GroupListPath.ToString
                If cboLocationGroup.SelectedItem.GroupListAvailable Then  ' we dont need the template file to get the location, it is here !
                    Dim iTotalCount As Integer = 0 ' initialize
                    ' iTotalCount starts at 0 and is handed to PopulateSingleLocationArrayList
                    ' together with aLocationList_CurrentSelected. The single-location combo is
                    ' refilled only when that load returns True and LocationGroupFilterIsOn is
                    ' set.
                    If PopulateSingleLocationArrayList(LoadLocPath, aLocationList_CurrentSelected, iTotalCount) = True Then
                        If LocationGroupFilterIsOn = True Then
                            PopulateSingleLocationComboBoxBasedOnArrayList(aLocationList_CurrentSelected, iTotalCount)
                        End If
                    End If
                Else
                    ' When the group reports no list available, nothing is loaded and the group
                    ' combo gets an error icon instead.
                    ErrorProvider1.SetError(cboLocationGroup, "Invalid: Location Group List template file.")
                End If
            End If

        Catch ex As Exception
            ' Err.Description and Err.Number are filled from the caught exception by the Visual
            ' Basic Err object.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Sub

    Private Sub cboLocationGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLocationGroup.Click
        optLocationGroup.Checked = True
    End Sub

    Private Sub cboLocationGroup_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLocationGroup.DropDown
        optLocationGroup.Checked = True
    End Sub

    ''' <summary>
    ''' Click and CheckedChanged both route here. A click that changes the state therefore runs the
    ''' handler twice; the second run finds the pair already consistent and changes nothing.
    ''' </summary>
    Private Sub optLocation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optLocation.Click
        Call LocationOptionHandler()
    End Sub

    Private Sub optLocation_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optLocation.CheckedChanged
        Call LocationOptionHandler()
    End Sub
    Private Sub optLocationGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optLocationGroup.Click
        Call LocationGroupOptionHandler()
    End Sub

    Private Sub optLocationGroup_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optLocationGroup.CheckedChanged
        Call LocationGroupOptionHandler()
    End Sub
    ''' <summary>
    ''' Keeps optLocationGroup opposite to optLocation. For example, checking optLocation sets
    ''' blnAllControlStartReactNow False and unchecks optLocationGroup. That fires
    ''' LocationGroupOptionHandler, which exits at its guard, and then the flag is set True again.
    ''' Error marks are cleared even when the guard stops the rest.
    ''' </summary>
    Private Sub LocationOptionHandler()
        Try
            ErrorProvider1.SetError(cboLocation, "")
            ErrorProvider1.SetError(cboLocationGroup, "")
            ' A False flag means another handler is already toggling the pair, or the form is not
            ' yet letting controls react, so nothing is changed.
            If blnAllControlStartReactNow = False Then Exit Sub
            ' The flag is lowered before touching the other option so that option's CheckedChanged
            ' handler returns at once instead of toggling this option back.
            blnAllControlStartReactNow = False
            If optLocation.Checked = True Then
                optLocationGroup.Checked = False
            Else
                optLocationGroup.Checked = True
            End If
            blnAllControlStartReactNow = True
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Mirror of LocationOptionHandler: keeps optLocation opposite to optLocationGroup, with the
    ''' same guard on blnAllControlStartReactNow.
    ''' </summary>
    Private Sub LocationGroupOptionHandler()
        Try
            ErrorProvider1.SetError(cboLocation, "")
            ErrorProvider1.SetError(cboLocationGroup, "")
            If blnAllControlStartReactNow = False Then Exit Sub
            blnAllControlStartReactNow = False
            If optLocationGroup.Checked = True Then
                optLocation.Checked = False
            Else
                optLocation.Checked = True
            End If
            blnAllControlStartReactNow = True

        Catch ex As Exception
        End Try
    End Sub
#End Region


#Region "Parameter Group Handlings"
    ''' <summary>
    ''' Choosing a single parameter only clears the error marks on both parameter combos; no list is
    ''' loaded here.
    ''' </summary>
    Private Sub cboParameter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboParameter.SelectedIndexChanged
        ErrorProvider1.SetError(cboParameter, "")
        ErrorProvider1.SetError(cboParameterGroup, "")
    End Sub
    Private Sub cboParameter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboParameter.Click
        optParameter.Checked = True
    End Sub

    Private Sub cboParameter_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboParameter.DropDown
        optParameter.Checked = True
    End Sub

    ''' <summary>
    ''' Same flow as the location group handler. It resets the label and UsingPartialParameterGroup,
    ''' sets the tooltip, and loads the group's parameters only while optParameterGroup is checked.
    ''' </summary>
    Private Sub cboParameterGroup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboParameterGroup.SelectedIndexChanged
        Dim LoadParamPath As String
        Try
            ErrorProvider1.SetError(cboParameter, "")
            ErrorProvider1.SetError(cboParameterGroup, "")
            optParameterGroup.Text = " Parameter Group"
            UsingPartialParameterGroup = False

            If cboParameterGroup.SelectedIndex = -1 Then
                ToolTip_frmQ.SetToolTip(cboParameterGroup, "Pick up a predefined parameter group")
                Exit Sub
            End If
            Dim cboParameterGroup_SelectedItem As String
            cboParameterGroup_SelectedItem = cboParameterGroup.SelectedItem.ToString
            ToolTip_frmQ.SetToolTip(cboParameterGroup, cboParameterGroup_SelectedItem)

            ' updating the parametercombo, using the templatefile
            If optParameterGroup.Checked Then

                ' Late-bound access, as for location groups: the item must expose GroupListPath
                ' and GroupListAvailable.
                LoadParamPath = cboParameterGroup.SelectedItem.GroupListPath.ToString

                If cboParameterGroup.SelectedItem.GroupListAvailable Then  ' we dont need the template file to get the parameter, it is here !
                    Dim iTotalCount As Integer = 0
                    ' The single-parameter combo is refilled from aParameterList_CurrentSelected
                    ' only when the load returns True and ParameterGroupFilterIsOn is set.
                    If PopulateSingleParameterArrayList(LoadParamPath, aParameterList_CurrentSelected, iTotalCount) = True Then
                        If ParameterGroupFilterIsOn = True Then
                            PopulateSingleParameterComboBoxBasedOnArrayList(aParameterList_CurrentSelected, iTotalCount)
                        End If

                        ' so when we change the parameterGroup, and then do a DoQueryClick; 
                        ' the current selected group of parameter will be used to do the query !!!
                    End If
                Else
                    ErrorProvider1.SetError(cboParameterGroup, "Invalid: Parameter Group List template file")
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try

    End Sub

    Private Sub cboParameterGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboParameterGroup.Click
        optParameterGroup.Checked = True
    End Sub
    Private Sub cboParameterGroup_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboParameterGroup.DropDown
        optParameterGroup.Checked = True
    End Sub
    Private Sub optParameter_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optParameter.CheckedChanged
        ParameterOptionHandler()
    End Sub
    Private Sub optParameter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optParameter.Click
        ParameterOptionHandler()
    End Sub

    ''' <summary>
    ''' Keeps optParameterGroup opposite to optParameter. Like the location handlers, it lowers
    ''' blnAllControlStartReactNow while making the change so the paired handler returns early.
    ''' </summary>
    Private Sub ParameterOptionHandler()
        Try
            ErrorProvider1.SetError(cboParameter, "")
            ErrorProvider1.SetError(cboParameterGroup, "")
            If blnAllControlStartReactNow = False Then Exit Sub
            blnAllControlStartReactNow = False
            If optParameter.Checked = True Then
                optParameterGroup.Checked = False
            Else
                optParameterGroup.Checked = True
            End If
            blnAllControlStartReactNow = True
        Catch ex As Exception
        End Try
    End Sub


    Private Sub optParameterGroup_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optParameterGroup.CheckedChanged
        ParameterGroupOptionHandler()
    End Sub

    Private Sub optParameterGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optParameterGroup.Click
        ParameterGroupOptionHandler()
    End Sub

    ''' <summary>
    ''' Mirror of ParameterOptionHandler for the parameter group option.
    ''' </summary>
    Private Sub ParameterGroupOptionHandler()
        Try
            ErrorProvider1.SetError(cboParameter, "")
            ErrorProvider1.SetError(cboParameterGroup, "")
            If blnAllControlStartReactNow = False Then Exit Sub
            blnAllControlStartReactNow = False
            If optParameterGroup.Checked = True Then
                optParameter.Checked = False
            Else
                optParameter.Checked = True
            End If
            blnAllControlStartReactNow = True
        Catch ex As Exception
        End Try
    End Sub

#End Region


    ''' <summary>
    ''' Index 1 and the last index are not accepted as a medium choice. The selection is sent back
    ''' to index 0 and the Sort/Filter tab is shown. With five items, for example, indices 1 and 4
    ''' redirect, while 2 and 3 go to the ElseIf branch. Setting index 0 re-enters this handler,
    ''' which then takes neither branch.
    ''' </summary>
    Private Sub cboMedium_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMedium.SelectedIndexChanged
        Try
            If blnAllControlStartReactNow = False Then Exit Sub
            If cboMedium.SelectedIndex = -1 Then Exit Sub
            ErrorProvider1.SetError(cboMedium, "")
            If cboMedium.SelectedIndex = 1 OrElse cboMedium.SelectedIndex = cboMedium.Items.Count - 1 Then
                ' The Tag value "Others" records that the hint was already shown, so the message
                ' box appears only the first time. Tag must hold a value before this line runs.
                If cboMedium.Tag.ToString <> "Others" Then
                    MessageBox.Show("Please use the Exclude/Include options to set up Medium restrictions.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    cboMedium.Tag = "Others"
                End If
                cboMedium.SelectedIndex = 0
                TabControl_Universe.SelectedTab = tabSortFilter
                Exit Sub
            ElseIf cboMedium.SelectedIndex <> 0 Then
                ' For any other non-zero medium, each field-filter combo whose chosen field
                ' matches entry 5 of astrReservedFieldTranslated_tData, ignoring case, is cleared.
                If cboFFFieldName1.SelectedIndex <> -1 AndAlso cboFFFieldName1.SelectedItem.ToString.ToLower = astrReservedFieldTranslated_tData(5).ToLower Then
                    cboFFFieldName1.SelectedIndex = -1
                End If
                If cboFFFieldName2.SelectedIndex <> -1 AndAlso cboFFFieldName2.SelectedItem.ToString.ToLower = astrReservedFieldTranslated_tData(5).ToLower Then
                    cboFFFieldName2.SelectedIndex = -1
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Marks the end date as the active one by bolding its label and picker and un-bolding the
    ''' start pair; only fonts change. The start label handler below does the reverse.
    ''' </summary>
    Private Sub lblSampleDateEnd_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSampleDateEnd.DoubleClick
        Try
            lblSampleDateSatrt.Font = New Drawing.Font("Arial", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            lblSampleDateEnd.Font = New Drawing.Font("Arial", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            dtpStart.Font = New Drawing.Font("Arial", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            dtpEnd.Font = New Drawing.Font("Arial", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        Catch ex As Exception
        End Try
    End Sub
    Private Sub lblSampleDateSatrt_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSampleDateSatrt.DoubleClick
        Try
            lblSampleDateSatrt.Font = New Drawing.Font("Arial", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            lblSampleDateEnd.Font = New Drawing.Font("Arial", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            dtpStart.Font = New Drawing.Font("Arial", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            dtpEnd.Font = New Drawing.Font("Arial", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The caller's value of blnDateTimePickerReactNow is saved here and restored in Finally, so
    ''' the flag is the same on exit whether the update succeeds or throws. When reacting, the date
    ''' select combo is set to index 0 and txtStartDate gets the value, with its time part only if
    ''' cmnuShowDateAndTime is checked.
    ''' </summary>
    Private Sub dtpStart_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpStart.ValueChanged
        Dim blnLastControlUpdateState As Boolean
        blnLastControlUpdateState = blnDateTimePickerReactNow
        Try
            ErrorProvider1.SetError(dtpStart, "")
            If blnDateTimePickerReactNow = True Then
                cboDateSelect.SelectedIndex = 0 '  mannual mode
                If cmnuShowDateAndTime.Checked = True Then
                    txtStartDate.Text = dtpStart.Value.ToString
                Else
                    txtStartDate.Text = dtpStart.Value.ToShortDateString
                End If

                ' The flag is cleared before the year, month and day combos are set, so their
                ' change events cannot drive the pickers back into this handler.
                blnDateTimePickerReactNow = False

                Me.SetYearSelectIndex(cboYear, dtpStart.Value.Year)
                ' Month and Day are 1-based while combo indices start at 0; for 15 March, cboMonth
                ' gets index 2 and cboDay gets index 14. SetDayBasedOnYearAndMonth is called
                ' before the day index is set, so the day list is built for that year and month
                ' first.
                cboMonth.SelectedIndex = dtpStart.Value.Month - 1
                Me.SetDayBasedOnYearAndMonth(dtpStart.Value.Year, dtpStart.Value.Month, cboDay)
                cboDay.SelectedIndex = dtpStart.Value.Day - 1
                ' it will be jumping into the next endpicker changed sub.
                ' because in the previous line it changes the date and the end value will be recalled.
                ' so we have to protect it here.
            End If

        Catch ex As Exception
            MessageBox.Show("Invalid Start Date " + vbCrLf + Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            blnDateTimePickerReactNow = blnLastControlUpdateState
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as dtpStart_ValueChanged for the end date, writing to txtEndDate and to cboYear2,
    ''' cboMonth2 and cboDay2.
    ''' </summary>
    Private Sub dtpEnd_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpEnd.ValueChanged
        Dim blnLastControlUpdateState As Boolean
        blnLastControlUpdateState = blnDateTimePickerReactNow
        Try
            ErrorProvider1.SetError(dtpEnd, "")
            If blnDateTimePickerReactNow = True Then
                cboDateSelect.SelectedIndex = 0
                If cmnuShowDateAndTime.Checked = True Then
                    txtEndDate.Text = dtpEnd.Value.ToString
                Else
                    txtEndDate.Text = dtpEnd.Value.ToShortDateString
                End If

                blnDateTimePickerReactNow = False

                Me.SetYearSelectIndex(cboYear2, dtpEnd.Value.Year)
                cboMonth2.SelectedIndex = dtpEnd.Value.Month - 1
                Me.SetDayBasedOnYearAndMonth(dtpEnd.Value.Year, dtpEnd.Value.Month, cboDay2)
                cboDay2.SelectedIndex = dtpEnd.Value.Day - 1
            End If
        Catch ex As Exception
            MessageBox.Show("Invalid End Date " + vbCrLf + Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            blnDateTimePickerReactNow = blnLastControlUpdateState
        End Try
    End Sub

End Class
End Namespace
