Namespace EPIPHINY
Partial Public Class frmQueryMainNew2
    Inherits System.Windows.Forms.Form

#Region "Date Group Controls"
#Region "Variables"
#End Region

#Region "Routines"
    'update the "start date" time picker when user changes the month according to the combobox
    'also updates the textbox
    Private Sub cboMonth_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMonth.SelectedIndexChanged
        Dim strValue As String = ""
        Dim strMonth As String = ""
        Dim datValue As DateTime
        Dim blnOriginalDateTimePickerReactNow As Boolean

        Try
            blnOriginalDateTimePickerReactNow = blnDateTimePickerReactNow
            If Not blnDateTimePickerReactNow Or cboMonth.SelectedIndex = -1 Then Exit Sub

            'reset value
            strValue = ""
            strMonth = ""

            'check if Year is empty
            If cboYear.SelectedIndex = -1 Then
                ' With no year selected, the date falls back to January 1 of the picker's current
                ' year, and the day list is not rebuilt.
                strValue = dtpStart.Value.Year
                strMonth = "1/1"
            Else
                strValue = cboYear.SelectedItem
                'update day based on year and month
                If cboDay.SelectedIndex = -1 Then
                    ' The flag is still True here, so selecting index 0 below raises
                    ' cboDay_SelectedIndexChanged. That handler writes dtpStart and txtStartDate
                    ' with day 1 first, and the writes further down repeat the same date.
                    SetDayBasedOnYearAndMonth(strValue, cboMonth.SelectedItem, cboDay)
                    cboDay.SelectedIndex = 0
                    strMonth = cboMonth.SelectedItem & "/1"
                Else
                    'save day in the month and reset it after its been updated
                    cboDay.Tag = cboDay.SelectedItem.ToString

                    'update day based on year and month
                    SetDayBasedOnYearAndMonth(strValue, cboMonth.SelectedItem, cboDay)

                    'reset the day number selected
                    If CInt(cboDay.Tag.ToString) <= cboDay.Items.Count Then
                        ' Items run 1..n in order, so day d sits at index d - 1.
                        cboDay.SelectedIndex = CInt(cboDay.Tag.ToString) - 1
                    Else
                        cboDay.SelectedIndex = (cboDay.Items.Count - 1)
                    End If

                    'update strMonth
                    strMonth = cboMonth.SelectedItem & "/" & cboDay.SelectedItem
                End If
            End If

            'don't let dtpStart react when it is changed, since this click event will trigger is
            blnDateTimePickerReactNow = False

            'update dtpStart's value
            dtpStart.Value = CDate(strValue & "/" & strMonth)
            datValue = CDate(strValue & "/" & strMonth)

            'show the select start date in the textbox according to whether or not the checkbox is filled in on cmnushowdateandtime
            If cmnuShowDateAndTime.Checked Then
                txtStartDate.Text = datValue.ToString
            Else
                txtStartDate.Text = datValue.ToShortDateString
            End If


            'change cboDateSelect back to custom
            cboDateSelect.SelectedIndex = 0

        Catch e1 As Exception
            ' Err is filled from the caught exception, so Description and Number describe it.
            MessageBox.Show("Invalid Start Date " & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            blnDateTimePickerReactNow = blnOriginalDateTimePickerReactNow
        End Try
    End Sub

    'update the "end date" time picker when user changes the month from the combobox
    'also updates the textbox
    Private Sub cboMonth2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMonth2.SelectedIndexChanged
        Dim strValue As String = ""
        Dim strMonth As String = ""
        Dim datValue As DateTime
        Dim blnOriginalDateTimePickerReactNow As Boolean

        Try
            blnOriginalDateTimePickerReactNow = blnDateTimePickerReactNow
            If Not blnDateTimePickerReactNow Or cboMonth2.SelectedIndex = -1 Then Exit Sub

            'reset value
            strValue = ""
            strMonth = ""

            'check if Year is empty
            If cboYear2.SelectedIndex = -1 Then
                strValue = dtpEnd.Value.Year
                strMonth = "1/1"
            Else
                strValue = cboYear2.SelectedItem
                'update day based on year and month
                If cboDay2.SelectedIndex = -1 Then
                    ' Same rebuild as the start date. The flag is still True, so selecting index 0
                    ' also runs cboDay2_SelectedIndexChanged.
                    SetDayBasedOnYearAndMonth(strValue, cboMonth2.SelectedItem, cboDay2)
                    cboDay2.SelectedIndex = 0
                    strMonth = cboMonth2.SelectedItem & "/1"
                Else
                    'save day in the month and reset it after its been updated
                    cboDay2.Tag = cboDay2.SelectedItem.ToString

                    'update day based on year and month
                    SetDayBasedOnYearAndMonth(strValue, cboMonth2.SelectedItem, cboDay2)


                    'reset the day number selected
                    If CInt(cboDay2.Tag.ToString) <= cboDay2.Items.Count Then
                        cboDay2.SelectedIndex = CInt(cboDay2.Tag.ToString) - 1
                    Else
                        cboDay2.SelectedIndex = (cboDay2.Items.Count - 1)
                    End If

                    'update strMonth
                    strMonth = cboMonth2.SelectedItem & "/" & cboDay2.SelectedItem
                End If
            End If

            'don't let dtpEnd react when it is changed, since this click event will trigger is
            blnDateTimePickerReactNow = False


            'update dtpEnd's value
            dtpEnd.Value = CDate(strValue & "/" & strMonth)
            datValue = CDate(strValue & "/" & strMonth)

            'show the select end date in the textbox according to whether or not the checkbox is filled in on cmnushowdateandtime
            If cmnuShowDateAndTime.Checked Then
                txtEndDate.Text = datValue.ToString
            Else
                txtEndDate.Text = datValue.ToShortDateString
            End If


            'change cboDateSelect back to custom
            cboDateSelect.SelectedIndex = 0

        Catch e1 As Exception
            MessageBox.Show("Invalid End Date " & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            blnDateTimePickerReactNow = blnOriginalDateTimePickerReactNow
        End Try
    End Sub


    'update the "start date" time picker when user changes the day according to the combobox
    'also updates the textbox
    Private Sub cboDay_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDay.SelectedIndexChanged
        Dim strYear As String = ""
        Dim strDay As String = ""
        Dim strMonth As String = ""

        Dim datText As DateTime
        Dim blnOriginalDateTimePickerReactNow As Boolean

        Try
            blnOriginalDateTimePickerReactNow = blnDateTimePickerReactNow
            If Not blnDateTimePickerReactNow Or cboDay.SelectedIndex = -1 Then Exit Sub

            'check if year and month are send if not use the current row value
            strYear = ""
            strMonth = ""
            strDay = cboDay.SelectedItem

            ' Any part left unselected is taken from dtpStart's current value, so a day can be
            ' applied before a year or month is picked.
            If cboYear.SelectedIndex = -1 Then
                strYear = dtpStart.Value.Year
            Else
                strYear = cboYear.SelectedItem
            End If

            If cboMonth.SelectedIndex = -1 Then
                strMonth = dtpStart.Value.Month.ToString
            Else
                strMonth = cboMonth.SelectedItem.ToString
            End If

            'don't let dtpStart react when it is changed, since this click event will trigger is
            blnDateTimePickerReactNow = False

            'update dtpStart's value
            dtpStart.Value = CDate(strYear & "/" & strMonth & "/" & strDay)
            datText = CDate(strYear & "/" & strMonth & "/" & strDay)

            'show the select start date in the textbox according to whether or not the checkbox is filled in on cmnushowdateandtime
            If cmnuShowDateAndTime.Checked Then
                txtStartDate.Text = datText.ToString
            Else
                txtStartDate.Text = datText.ToShortDateString
            End If

            'change cboDateSelect back to custom
            cboDateSelect.SelectedIndex = 0

        Catch e1 As Exception
            MessageBox.Show("Invalid Start Date " & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            blnDateTimePickerReactNow = blnOriginalDateTimePickerReactNow
        End Try
    End Sub

    'update the "end date" time picker when user changes the day according to the combobox
    'also updates the textbox
    Private Sub cboDay2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDay2.SelectedIndexChanged
        Dim strYear As String = ""
        Dim strDay As String = ""
        Dim strMonth As String = ""

        Dim datText As DateTime
        Dim blnOriginalDateTimePickerReactNow As Boolean

        Try
            blnOriginalDateTimePickerReactNow = blnDateTimePickerReactNow
            If Not blnDateTimePickerReactNow Or cboDay2.SelectedIndex = -1 Then Exit Sub

            'check if year and month are send if not use the current row value
            strYear = ""
            strMonth = ""
            strDay = cboDay2.SelectedItem

            ' Any part left unselected is taken from dtpEnd's current value.
            If cboYear2.SelectedIndex = -1 Then
                strYear = dtpEnd.Value.Year
            Else
                strYear = cboYear2.SelectedItem
            End If

            If cboMonth2.SelectedIndex = -1 Then
                strMonth = dtpEnd.Value.Month.ToString
            Else
                strMonth = cboMonth2.SelectedItem.ToString
            End If

            'don't let dtpEnd react when it is changed, since this click event will trigger is
            blnDateTimePickerReactNow = False

            'update dtpEnd's value
            dtpEnd.Value = CDate(strYear & "/" & strMonth & "/" & strDay)
            datText = CDate(strYear & "/" & strMonth & "/" & strDay)


            'show the select end date in the textbox according to whether or not the checkbox is filled in on cmnushowdateandtime
            If cmnuShowDateAndTime.Checked Then
                txtEndDate.Text = datText.ToString
            Else
                txtEndDate.Text = datText.ToShortDateString
            End If

            'change cboDateSelect back to custom
            cboDateSelect.SelectedIndex = 0

        Catch e1 As Exception
            MessageBox.Show("Invalid End Date " & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            blnDateTimePickerReactNow = blnOriginalDateTimePickerReactNow
        End Try
    End Sub

    'fill in day combobox
    Private Sub SetDayBasedOnYearAndMonth(ByVal intGivenYear As Integer, ByVal intGivenMonth As Integer, _
                                          ByRef objGivenCombonBox As System.Windows.Forms.ComboBox)
        Dim i As Integer

        Try
            'reset objGivenCombonBox
            objGivenCombonBox.Items.Clear()

            'month is 31 days
            Select Case intGivenMonth
                Case 1, 3, 5, 7, 8, 10, 12
                    For i = 1 To 31
                        objGivenCombonBox.Items.Add(i)
                    Next

                    'month has 30 days
                Case 4, 6, 9, 11
                    For i = 1 To 30
                        objGivenCombonBox.Items.Add(i)
                    Next

                Case 2
                    'month is February, check whether the year is a leap year
                    If DateTime.IsLeapYear(intGivenYear) Then
                        For i = 1 To 29
                            objGivenCombonBox.Items.Add(i)
                        Next
                    Else
                        For i = 1 To 28
                            objGivenCombonBox.Items.Add(i)
                        Next
                    End If

            End Select
        Catch e As Exception
            MessageBox.Show("Invalid Date " & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    'reset year combobox according to the value given by the user
    Private Sub SetYearSelectIndex(ByVal objGivenCombox As System.Windows.Forms.ComboBox, ByVal intGivenYearValue As Integer)
        Dim i As Integer
        Dim blnFound As Boolean

        Try
            'reset variables
            blnFound = False


            'reset error provider
            ErrorProvider1.SetError(objGivenCombox, "")

            'go through the year combobox and if year is found in the list then the selected index is that year
            'else give and error and don't do anything
            For i = 0 To objGivenCombox.Items.Count - 1
                ' Items are compared by value with the given year. When nothing matches, the
                ' previous selection stays and only the error mark is set.
                If intGivenYearValue = objGivenCombox.Items(i) Then
                    objGivenCombox.SelectedIndex = i
                    blnFound = True
                    Exit For  'get out of the for loop since year has been found
                End If
            Next

            'if year is not in range then it gives an error
            If blnFound = False Then
                ErrorProvider1.SetError(objGivenCombox, intGivenYearValue & " as the assigned year value is out of range")
            End If

        Catch e As Exception
            MessageBox.Show("Invalid Date " & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    'update dtp date from user input in the textbox
    Private Sub txtStartDate_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtStartDate.KeyUp
        Dim blnOriginalDateTimePickerReactNow As Boolean
        Dim datValue As DateTime

        Try
            blnOriginalDateTimePickerReactNow = blnDateTimePickerReactNow
            If Not blnDateTimePickerReactNow Then Exit Sub

            ' Only the M key and Enter trigger parsing. Any other keystroke leaves the pickers and
            ' lists as they are.
            If e.KeyCode = Keys.M Or e.KeyCode = Keys.Return Or e.KeyCode = Keys.Return Then
                'update dtp start's date
                If IsDate(txtStartDate.Text) Then
                    'get the value of the txtstartdate
                    datValue = CDate(txtStartDate.Text)

                    'don't affect dtpstart
                    blnDateTimePickerReactNow = False
                    'change dtp value of the start date
                    dtpStart.Value = datValue

                    'update the appropriate dropdowns
                    'year
                    SetYearSelectIndex(cboYear, datValue.Year)

                    'month
                    cboMonth.SelectedIndex = datValue.Month - 1

                    'day
                    SetDayBasedOnYearAndMonth(datValue.Year, datValue.Month, cboDay)
                    cboDay.SelectedIndex = datValue.Day - 1

                    'change cboDateSelect back to custom
                    cboDateSelect.SelectedIndex = 0

                End If
            End If
        Catch e1 As Exception
            MessageBox.Show("Invalid Start Date " & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            blnDateTimePickerReactNow = blnOriginalDateTimePickerReactNow
        End Try

    End Sub

    'update dtp date from user input in the textbox
    Private Sub txtEndDate_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEndDate.KeyUp
        Dim blnOriginalDateTimePickerReactNow As Boolean
        Dim datValue As DateTime

        Try
            blnOriginalDateTimePickerReactNow = blnDateTimePickerReactNow
            If Not blnDateTimePickerReactNow Then Exit Sub

            If e.KeyCode = Keys.M Or e.KeyCode = Keys.Return Or e.KeyCode = Keys.Return Then
                'update dtp end's date
                If IsDate(txtEndDate.Text) Then
                    'get the value of the txtenddate
                    datValue = CDate(txtEndDate.Text)

                    'don't affect dtpEnd
                    blnDateTimePickerReactNow = False
                    'change dtp value of the end date
                    dtpEnd.Value = datValue

                    'update the appropriate dropdowns
                    'year
                    SetYearSelectIndex(cboYear2, datValue.Year)

                    'month
                    cboMonth2.SelectedIndex = datValue.Month - 1

                    'day
                    SetDayBasedOnYearAndMonth(datValue.Year, datValue.Month, cboDay2)
                    cboDay2.SelectedIndex = datValue.Day - 1

                    'change cboDateSelect back to custom
                    cboDateSelect.SelectedIndex = 0

                End If
            End If
        Catch e1 As Exception
            MessageBox.Show("Invalid Start Date " & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            blnDateTimePickerReactNow = blnOriginalDateTimePickerReactNow
        End Try
    End Sub

    'show the date with the time
    Private Sub cmnuShowDateAndTime_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuShowDateAndTime.Click
        Try
            ' Already in this mode, so the text boxes are not reformatted again.
            If cmnuShowDateAndTime.Checked = True Then Exit Sub
            'Show the date with the given time
            ShowDateAndTime()

        Catch e1 As Exception
            MessageBox.Show("Invalid Date " & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'show the date with out the time
    Private Sub cmnuShowDateOnly_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuShowDateOnly.Click
        Try
            ' Already in this mode, so the text boxes are not reformatted again.
            If cmnuShowDateOnly.Checked = True Then Exit Sub
            ShowDateOnly()
        Catch e1 As Exception
            MessageBox.Show("Invalid Date " & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'show the date without the time
    Private Sub ShowDateOnly()
        Try
            ' The two menu checks are always set as a pair, so exactly one display mode is marked.
            cmnuShowDateOnly.Checked = True
            cmnuShowDateAndTime.Checked = False
            ' CustomFormat takes effect only while the pickers' Format is Custom.
            dtpStart.CustomFormat = "MM/dd/yyyy"
            dtpEnd.CustomFormat = "MM/dd/yyyy"

            'show the date on the right in the start & end textbox for dtpstart and dtpend
            If Len(txtStartDate.Text) > 0 AndAlso IsDate(txtStartDate.Text) Then
                txtStartDate.Text = CDate(txtStartDate.Text).ToShortDateString
            End If
            If Len(txtEndDate.Text) > 0 AndAlso IsDate(txtEndDate.Text) Then
                txtEndDate.Text = CDate(txtEndDate.Text).ToShortDateString
            End If
        Catch e As Exception
            MessageBox.Show("Invalid Date " & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'show the date with the time
    Private Sub ShowDateAndTime()
        Try
            cmnuShowDateOnly.Checked = False
            cmnuShowDateAndTime.Checked = True
            ' hh is the 12-hour clock and tt the AM/PM marker.
            dtpStart.CustomFormat = "MM/dd/yyyy hh:mm tt"
            dtpEnd.CustomFormat = "MM/dd/yyyy hh:mm tt"

            'show the date and time on the right in the start & end textbox for dtpstart and dtpend
            If Len(txtStartDate.Text) > 0 AndAlso IsDate(txtStartDate.Text) Then
                txtStartDate.Text = CDate(txtStartDate.Text).ToString
            End If
            If Len(txtEndDate.Text) > 0 AndAlso IsDate(txtEndDate.Text) Then
                txtEndDate.Text = CDate(txtEndDate.Text).ToString
            End If
        Catch e As Exception
            MessageBox.Show("Invalid Date " & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#Region "Date Group New Methods"
    ''' <summary>
    ''' The Simple and plain menu items pass the same code for each period. Both lists must change
    ''' together.
    ''' </summary>
    Private Sub cmnuSampleDate_Day_Simple_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSampleDate_Day_Simple.Click
        SetUpStartAndEndDateTime(11)
    End Sub

    Private Sub cmnuSampleDate_Week_Simple_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSampleDate_Week_Simple.Click
        SetUpStartAndEndDateTime(12)
    End Sub

    Private Sub cmnuSampleDate_Month_Simple_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSampleDate_Month_Simple.Click
        SetUpStartAndEndDateTime(1)
    End Sub

    Private Sub cmnuSampleDate_Quarter_Simple_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSampleDate_Quarter_Simple.Click
        SetUpStartAndEndDateTime(2)
    End Sub

    Private Sub cmnuSampleDate_Year_Simple_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSampleDate_Year_Simple.Click
        SetUpStartAndEndDateTime(3)
    End Sub

    ''' <summary>
    ''' The Until items use their own codes, apart from the plain period codes.
    ''' </summary>
    Private Sub cmnuSampleDate_Day_Until_Simple_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSampleDate_Day_Until_Simple.Click
        SetUpStartAndEndDateTime(21)
    End Sub

    Private Sub cmnuSampleDate_Week_Until_Simple_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSampleDate_Week_Until_Simple.Click
        SetUpStartAndEndDateTime(22)
    End Sub

    Private Sub cmnuSampleDate_Month_Until_Simple_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSampleDate_Month_Until_Simple.Click
        SetUpStartAndEndDateTime(4)
    End Sub

    Private Sub cmnuSampleDate_Quarter_Until_Simple_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSampleDate_Quarter_Until_Simple.Click
        SetUpStartAndEndDateTime(5)
    End Sub

    Private Sub cmnuSampleDate_Year_Until_Simple_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSampleDate_Year_Until_Simple.Click
        SetUpStartAndEndDateTime(6)
    End Sub

    Private Sub cmnuSampleDate_Day_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSampleDate_Day.Click
        SetUpStartAndEndDateTime(11)
    End Sub

    Private Sub cmnuSampleDate_Week_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSampleDate_Week.Click
        SetUpStartAndEndDateTime(12)
    End Sub

    Private Sub cmnuSampleDate_Day_Until_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSampleDate_Day_Until.Click
        SetUpStartAndEndDateTime(21)
    End Sub

    Private Sub cmnuSampleDate_Week_Until_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSampleDate_Week_Until.Click
        SetUpStartAndEndDateTime(22)
    End Sub

    Private Sub cmnuSampleDate_Month_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSampleDate_Month.Click
        SetUpStartAndEndDateTime(1)
    End Sub

    Private Sub cmnuSampleDate_Quarter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSampleDate_Quarter.Click
        SetUpStartAndEndDateTime(2)
    End Sub

    Private Sub cmnuSampleDate_Year_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSampleDate_Year.Click
        SetUpStartAndEndDateTime(3)
    End Sub

    Private Sub cmnuSampleDate_Month_Until_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSampleDate_Month_Until.Click
        SetUpStartAndEndDateTime(4)
    End Sub

    Private Sub cmnuSampleDate_Quarter_Until_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSampleDate_Quarter_Until.Click
        SetUpStartAndEndDateTime(5)
    End Sub

    Private Sub cmnuSampleDate_Year_Until_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSampleDate_Year_Until.Click
        SetUpStartAndEndDateTime(6)
    End Sub

    Private Sub cmnuCreateSampleDateGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuCreateSampleDateGroup.Click
        CreateNewSampleDateGroup()
    End Sub
#End Region

#End Region
#End Region

End Class
End Namespace
