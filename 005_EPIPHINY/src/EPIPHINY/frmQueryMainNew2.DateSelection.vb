' Turns a chosen period into a start and end date and writes them to the two date pickers, the
' year/month/day combo boxes and the date text boxes. The period can be a preset (whole or to-date
' day, week, month, quarter, year), the loaded data table's full range, or a named sample event.
' The period is anchored on the start date, or on the end date when lblSampleDateEnd is bold.
' blnDateTimePickerReactNow is cleared while controls are written, so the year-combo handlers here
' exit early instead of writing back into the pickers. The year combos rebuild a date from the
' combo selections into a picker and put the preset combo back on its first entry.
Imports System.Configuration.ConfigurationManager
Imports System.Data.SqlClient
Imports EPIPHINY.EltaTix
Imports EPIPHINY.TDInfoExManagement
Imports Epiphany.TDInfoExManagement
Imports DirectesRoutines.ADOX

Namespace EPIPHINY
Partial Public Class frmQueryMainNew2
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' intGivenOption picks the period: 11 whole day, 21 day up to the anchor's time, 12 whole
    ''' Sunday-to-Saturday week, 22 week to date, 1 month, 2 quarter, 3 year, and 4/5/6 month,
    ''' quarter and year to date. Any other code leaves both values as they are but still rewrites
    ''' every control.
    ''' </summary>
    Private Sub SetUpStartAndEndDateTime(ByVal intGivenOption As Integer)
        Dim dtmEndDate As Date
        Dim dtmStartDate As Date
        Dim temp As Date
        ' A bold end label means the end date is the anchor; otherwise the start date is.
        Dim blnChangeStart As Boolean = True
        If lblSampleDateEnd.Font.Bold = True Then
            blnChangeStart = False
        End If
        Try
            dtmEndDate = dtpEnd.Value
            dtmStartDate = dtpStart.Value

            Select Case intGivenOption
                Case 11
                    If blnChangeStart = True Then
                        dtmStartDate = CDate(dtmStartDate.ToShortDateString & " 00:00:00")
                        dtmEndDate = CDate(dtmStartDate.ToShortDateString & " 23:59:59")
                    Else
                        dtmStartDate = CDate(dtmEndDate.ToShortDateString & " 00:00:00")
                        dtmEndDate = CDate(dtmEndDate.ToShortDateString & " 23:59:59")
                    End If
                Case 21
                    If blnChangeStart = True Then
                        ' The end keeps the anchor's time of day and the start becomes that day's
                        ' midnight. ToLongTimeString drops fractional seconds.
                        dtmEndDate = CDate(dtmStartDate.ToShortDateString & " " & dtmStartDate.ToLongTimeString)
                        dtmStartDate = CDate(dtmStartDate.ToShortDateString & " 00:00:00")
                    Else
                        dtmEndDate = CDate(dtmEndDate.ToShortDateString & " " & dtmEndDate.ToLongTimeString)
                        dtmStartDate = CDate(dtmEndDate.ToShortDateString & " 00:00:00")
                    End If

                Case 12
                    If blnChangeStart = True Then
                        ' DayOfWeek counts Sunday as 0, so subtracting it lands on Sunday and
                        ' adding 6 minus it lands on Saturday. For a Wednesday (3), that is back 3
                        ' and forward 3 days. The end is computed first because both steps read
                        ' the original start. The Saturday end has no time part, so it is
                        ' midnight.
                        temp = dtmStartDate.AddDays(6 - dtmStartDate.DayOfWeek)
                        dtmEndDate = CDate(temp.ToShortDateString)
                        temp = dtmStartDate.AddDays(0 - dtmStartDate.DayOfWeek)
                        dtmStartDate = CDate(temp.ToShortDateString)
                    Else
                        temp = dtmEndDate.AddDays(0 - dtmEndDate.DayOfWeek)
                        dtmStartDate = CDate(temp.ToShortDateString)
                        temp = dtmEndDate.AddDays(6 - dtmEndDate.DayOfWeek)
                        dtmEndDate = CDate(temp.ToShortDateString)
                    End If
                Case 22
                    If blnChangeStart = True Then
                        temp = dtmStartDate.AddDays(0 - dtmStartDate.DayOfWeek)
                        ' The end takes the anchor unchanged, time included, before the start is
                        ' moved back to Sunday midnight.
                        dtmEndDate = dtmStartDate
                        dtmStartDate = CDate(temp.ToShortDateString)

                    Else
                        temp = dtmEndDate.AddDays(0 - dtmEndDate.DayOfWeek)
                        dtmStartDate = CDate(temp.ToShortDateString)
                    End If


                Case 1
                    If blnChangeStart = True Then
                        ' Builds a "year/month/01" string for CDate. The last day comes from
                        ' Date.DaysInMonth; for example, February in a leap year gives 29. The end
                        ' date is at midnight.
                        dtmStartDate = CDate(Year(dtmStartDate) & "/" & Month(dtmStartDate) & "/01")
                        dtmEndDate = CDate(Year(dtmStartDate) & "/" & Month(dtmStartDate) & "/" & _
                                            Date.DaysInMonth(Year(dtmStartDate), Month(dtmStartDate)))
                    Else
                        dtmStartDate = CDate(Year(dtmEndDate) & "/" & Month(dtmEndDate) & "/01")
                        dtmEndDate = CDate(Year(dtmEndDate) & "/" & Month(dtmEndDate) & "/" & _
                                            Date.DaysInMonth(Year(dtmEndDate), Month(dtmEndDate)))
                    End If
                Case 2
                    If blnChangeStart = True Then
                        ' These Ifs run one after another rather than as ElseIf. After one
                        ' matches, the new start month is the quarter's first month, which fails
                        ' every later test. For example, month 5 gives April 1 to June 30.
                        If (Month(dtmStartDate) <= 3) Then
                            dtmStartDate = CDate(Year(dtmStartDate) & "/01/01")
                            dtmEndDate = CDate(Year(dtmStartDate) & "/03/31")
                        End If
                        If (Month(dtmStartDate) > 3) And (Month(dtmStartDate) < 7) Then
                            dtmStartDate = CDate(Year(dtmStartDate) & "/04/01")
                            dtmEndDate = CDate(Year(dtmStartDate) & "/06/30")
                        End If
                        If (Month(dtmStartDate) >= 7) And (Month(dtmStartDate) < 10) Then
                            dtmStartDate = CDate(Year(dtmStartDate) & "/07/01")
                            dtmEndDate = CDate(Year(dtmStartDate) & "/09/30")
                        End If
                        If (Month(dtmStartDate) >= 10) Then
                            dtmStartDate = CDate(Year(dtmStartDate) & "/10/01")
                            dtmEndDate = CDate(Year(dtmStartDate) & "/12/31")
                        End If
                    Else
                        ' Same chain keyed on the end date. Each match rewrites dtmEndDate to a
                        ' month inside the same quarter, so later tests still fail. For example,
                        ' month 11 gives October 1 to December 31.
                        If (Month(dtmEndDate) <= 3) Then
                            dtmStartDate = CDate(Year(dtmEndDate) & "/01/01")
                            dtmEndDate = CDate(Year(dtmEndDate) & "/03/31")
                        End If
                        If (Month(dtmEndDate) > 3) And (Month(dtmEndDate) < 7) Then
                            dtmStartDate = CDate(Year(dtmEndDate) & "/04/01")
                            dtmEndDate = CDate(Year(dtmEndDate) & "/06/30")
                        End If
                        If (Month(dtmEndDate) >= 7) And (Month(dtmEndDate) < 10) Then
                            dtmStartDate = CDate(Year(dtmEndDate) & "/07/01")
                            dtmEndDate = CDate(Year(dtmEndDate) & "/09/30")
                        End If
                        If (Month(dtmEndDate) >= 10) Then
                            dtmStartDate = CDate(Year(dtmEndDate) & "/10/01")
                            dtmEndDate = CDate(Year(dtmEndDate) & "/12/31")
                        End If
                    End If

                Case 3
                    If blnChangeStart = True Then
                        dtmStartDate = CDate(Year(dtmStartDate) & "/01/01")
                        dtmEndDate = CDate(Year(dtmStartDate) & "/12/31")
                    Else
                        dtmStartDate = CDate(Year(dtmEndDate) & "/01/01")
                        dtmEndDate = CDate(Year(dtmEndDate) & "/12/31")
                    End If

                Case 4
                    If blnChangeStart = True Then
                        ' The end becomes the anchor before the start is overwritten, keeping its
                        ' time of day. Only the start moves back to the first of the month.
                        dtmEndDate = dtmStartDate
                        dtmStartDate = CDate(Year(dtmStartDate) & "/" & Month(dtmStartDate) & "/01")
                    Else
                        dtmStartDate = CDate(Year(dtmEndDate) & "/" & Month(dtmEndDate) & "/01")
                    End If
                Case 5
                    If blnChangeStart = True Then
                        ' Each block first copies the anchor to the end and then moves the start
                        ' to its quarter's first day. For example, month 8 matches the third block
                        ' and gives July 1 to the anchor. The new start's month (7) fails the last
                        ' test, so no block runs twice.
                        If (Month(dtmStartDate) <= 3) Then
                            dtmEndDate = dtmStartDate
                            dtmStartDate = CDate(Year(dtmStartDate) & "/01/01")
                        End If
                        If (Month(dtmStartDate) > 3) And (Month(dtmStartDate) < 7) Then
                            dtmEndDate = dtmStartDate
                            dtmStartDate = CDate(Year(dtmStartDate) & "/04/01")
                        End If
                        If (Month(dtmStartDate) >= 7) And (Month(dtmStartDate) < 10) Then
                            dtmEndDate = dtmStartDate
                            dtmStartDate = CDate(Year(dtmStartDate) & "/07/01")
                        End If
                        If (Month(dtmStartDate) >= 10) Then
                            dtmEndDate = dtmStartDate
                            dtmStartDate = CDate(Year(dtmStartDate) & "/10/01")
                        End If
                    Else
                        ' When the end is the anchor, only the start moves to the quarter's first
                        ' day and the end keeps its value.
                        If (Month(dtmEndDate) <= 3) Then
                            dtmStartDate = CDate(Year(dtmEndDate) & "/01/01")
                        End If
                        If (Month(dtmEndDate) > 3) And (Month(dtmEndDate) < 7) Then
                            dtmStartDate = CDate(Year(dtmEndDate) & "/04/01")
                        End If
                        If (Month(dtmEndDate) >= 7) And (Month(dtmEndDate) < 10) Then
                            dtmStartDate = CDate(Year(dtmEndDate) & "/07/01")
                        End If
                        If (Month(dtmEndDate) >= 10) Then
                            dtmStartDate = CDate(Year(dtmEndDate) & "/10/01")
                        End If
                    End If
                Case 6
                    If blnChangeStart = True Then
                        ' The end keeps the anchor and the start moves to January 1 of its year.
                        dtmEndDate = dtmStartDate
                        dtmStartDate = CDate(Year(dtmStartDate) & "/01/01")
                    Else
                        dtmStartDate = CDate(Year(dtmEndDate) & "/01/01")
                    End If

            End Select
            ' Writing the pickers and combos below raises their change events. With the flag
            ' cleared, cboYear_SelectedIndexChanged and cboYear2_SelectedIndexChanged exit without
            ' overwriting the pickers.
            blnDateTimePickerReactNow = False
            dtpStart.Value = dtmStartDate
            ' The day list is rebuilt for the new year and month before the day is selected, so
            ' the list's length matches that month. Index day minus 1 relies on the list starting
            ' at day 1.
            SetYearSelectIndex(cboYear, dtmStartDate.Year)
            cboMonth.SelectedIndex = dtmStartDate.Month - 1
            SetDayBasedOnYearAndMonth(dtmStartDate.Year, dtmStartDate.Month, cboDay)
            cboDay.SelectedIndex = dtmStartDate.Day - 1
            ' The menu check decides whether the text box shows the time as well as the date.
            If cmnuShowDateAndTime.Checked Then
                txtStartDate.Text = dtmStartDate.ToString
            Else
                txtStartDate.Text = dtmStartDate.ToShortDateString
            End If

            dtpEnd.Value = dtmEndDate
            SetYearSelectIndex(cboYear2, dtmEndDate.Year)
            cboMonth2.SelectedIndex = dtmEndDate.Month - 1
            SetDayBasedOnYearAndMonth(dtmEndDate.Year, dtmEndDate.Month, cboDay2)
            cboDay2.SelectedIndex = dtmEndDate.Day - 1
            If cmnuShowDateAndTime.Checked Then
                txtEndDate.Text = dtmEndDate.ToString
            Else
                txtEndDate.Text = dtmEndDate.ToShortDateString
            End If
            ' Returns the preset combo to its first entry. It is only assigned when the index
            ' differs, so no extra SelectedIndexChanged is raised when it is already there.
            If cboDateSelect.SelectedIndex <> 0 Then cboDateSelect.SelectedIndex = 0
            blnDateTimePickerReactNow = True
            ' Clears any validation marks left on the pickers by earlier input.
            ErrorProvider1.SetError(dtpEnd, "")
            ErrorProvider1.SetError(dtpStart, "")
        Catch ex As Exception
            ' Any CDate or control assignment failure lands here. Controls written before the
            ' failure keep their new values.
            MessageBox.Show("Invalid Date" & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Maps the selected preset text to a date range. Fixed-period presets go to
    ''' SetUpStartAndEndDateTime. "Select All" and sample event names are handled here. Nothing
    ''' happens until blnAllControlStartReactNow is set.
    ''' </summary>
    Private Sub cboDateSelect_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDateSelect.SelectedIndexChanged
        If Not blnAllControlStartReactNow Then Exit Sub

        Dim dtmEndDate As Date
        Dim dtmStartDate As Date

        Dim intDateList As Integer
        Dim intCount As Integer
        Dim blnChangeStartDate As Boolean = True
        Dim strSelect As String = cboDateSelect.SelectedItem.ToString
        If lblSampleDateEnd.Font.Bold = True Then
            blnChangeStartDate = False
        End If
        Try
            'Get Current Date
            dtmEndDate = dtpEnd.Value
            dtmStartDate = dtpStart.Value

            Select Case strSelect
                ' The user-defined entry and the separator line leave the current dates untouched.
                Case "User Defined Duration", c_strLine
                    Exit Sub
                Case "Select All"
                    ' Takes the full range of the currently loaded data table.
                    dtmStartDate = GlobalCurrentDataTable.StartDate
                    dtmEndDate = GlobalCurrentDataTable.EndData
                Case "Select The Entire Month"
                    ' SetUpStartAndEndDateTime writes all the controls itself, so each preset
                    ' exits straight after calling it. Codes 11, 21, 12 and 22 are not reached
                    ' from this combo.
                    SetUpStartAndEndDateTime(1)
                    Exit Sub
                Case "Select The Entire Quarter"
                    SetUpStartAndEndDateTime(2)
                    Exit Sub
                Case "Select The Entire Year"
                    SetUpStartAndEndDateTime(3)
                    Exit Sub
                Case "Select The Entire Month until"
                    SetUpStartAndEndDateTime(4)
                    Exit Sub
                Case "Select The Entire Quarter until"
                    SetUpStartAndEndDateTime(5)
                    Exit Sub
                Case "Select The Entire Year until"
                    SetUpStartAndEndDateTime(6)
                    Exit Sub
                Case Else

                    'Get all the sample date from the aSampleDateLIst
                    intDateList = aSampleDateList.Count

                    ' Looks up a sample event by name. The loop does not stop at a match, so with
                    ' duplicate names the last one wins. If no name matches, or the list is empty,
                    ' both dates stay as they were read from the pickers.
                    If intDateList >= 1 Then
                        For intCount = 0 To intDateList - 1
                            If strSelect = aSampleDateList(intCount).EventName Then
                                dtmStartDate = aSampleDateList(intCount).StartDate
                                dtmEndDate = aSampleDateList(intCount).EndDate
                            End If
                        Next
                    End If
            End Select
            'the sample date time picker change to the new date
            blnDateTimePickerReactNow = False
            ' The combos are filled from the values the pickers hold after assignment, while the
            ' text boxes use the local variables.
            dtpStart.Value = dtmStartDate
            dtpEnd.Value = dtmEndDate

            SetYearSelectIndex(cboYear, dtpStart.Value.Year)
            cboMonth.SelectedIndex = dtpStart.Value.Month - 1
            SetDayBasedOnYearAndMonth(dtpStart.Value.Year, dtpStart.Value.Month, cboDay)
            cboDay.SelectedIndex = dtpStart.Value.Day - 1
            If cmnuShowDateAndTime.Checked Then
                txtStartDate.Text = dtmStartDate.ToString
            Else
                txtStartDate.Text = dtmStartDate.ToShortDateString
            End If


            SetYearSelectIndex(cboYear2, dtpEnd.Value.Year)
            cboMonth2.SelectedIndex = dtpEnd.Value.Month - 1
            SetDayBasedOnYearAndMonth(dtpEnd.Value.Year, dtpEnd.Value.Month, cboDay2)
            cboDay2.SelectedIndex = dtpEnd.Value.Day - 1
            If cmnuShowDateAndTime.Checked Then
                txtEndDate.Text = dtmEndDate.ToString
            Else
                txtEndDate.Text = dtmEndDate.ToShortDateString
            End If

            blnDateTimePickerReactNow = True


            ErrorProvider1.SetError(dtpEnd, "")
            ErrorProvider1.SetError(dtpStart, "")
        Catch ex As Exception
            ' Restores the flag on failure so later combo changes are handled again.
            blnDateTimePickerReactNow = True
            MessageBox.Show("Invalid Date " & vbNewLine & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the start date from the year, month and day combos and writes it to dtpStart. The
    ''' flag is saved on entry and restored in Finally, so early exits and errors leave it as it
    ''' was.
    ''' </summary>
    Private Sub cboYear_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboYear.SelectedIndexChanged
        Dim blnHoldTemp_1 As Boolean = blnDateTimePickerReactNow
        Try
            Dim strDate As String
            ' A cleared flag means this code is itself writing the controls, so the change is
            ' ignored. No selected year also ends the handler.
            If blnDateTimePickerReactNow = False Then Exit Sub
            If cboYear.SelectedIndex = -1 Then Exit Sub
            'Turn off 'react and Error
            ErrorProvider1.SetError(cboYear, "")

            ' With no month chosen, the picker's current month and day are kept under the new
            ' year.
            If cboMonth.SelectedIndex = -1 Then
                strDate = dtpStart.Value.Month & "/" & dtpStart.Value.Day
            Else
                If cboDay.SelectedIndex = -1 Then
                    ' With no day chosen, the day list is built for the new year and month, and
                    ' day 1 is used.
                    SetDayBasedOnYearAndMonth(CInt(cboYear.SelectedItem), CInt(cboMonth.SelectedItem), _
                                                cboDay)
                    cboDay.SelectedIndex = 0
                    strDate = cboMonth.SelectedItem & "/1"
                Else
                    ' The selected day is kept in Tag because rebuilding the list changes the
                    ' selection.
                    cboDay.Tag = cboDay.SelectedItem.ToString
                    SetDayBasedOnYearAndMonth(CInt(cboYear.SelectedItem), CInt(cboMonth.SelectedItem), _
                                                cboDay)
                    ' Clamps the day to the new month's length. For example, day 29 with a 28-item
                    ' February selects index 27, which is day 28.
                    If CInt(cboDay.Tag.ToString) <= cboDay.Items.Count Then
                        cboDay.SelectedIndex = CInt(cboDay.Tag.ToString) - 1

                    Else
                        cboDay.SelectedIndex = cboDay.Items.Count - 1

                    End If
                    strDate = cboMonth.SelectedItem & "/" & cboDay.SelectedItem
                End If
            End If
            ' Cleared while the picker is written so handlers that test the flag ignore this
            ' change. Finally then restores the saved value.
            blnDateTimePickerReactNow = False

            ' Builds a "year/month/day" string for CDate. An impossible combination ends in the
            ' Catch.
            dtpStart.Value = CDate(cboYear.SelectedItem & "/" & strDate)
            cboDateSelect.SelectedIndex = 0
        Catch ex As Exception
            MessageBox.Show("Invalid Start Date " & vbNewLine & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            blnDateTimePickerReactNow = blnHoldTemp_1

        End Try
    End Sub

    ''' <summary>
    ''' Mirrors cboYear_SelectedIndexChanged for the end date, using cboMonth2, cboDay2 and dtpEnd.
    ''' </summary>
    Private Sub cboYear2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboYear2.SelectedIndexChanged
        Dim blnHoldTemp_1 As Boolean = blnDateTimePickerReactNow
        Try
            Dim strDate As String
            If blnDateTimePickerReactNow = False Then Exit Sub
            If cboYear2.SelectedIndex = -1 Then Exit Sub
            'Turn off 'react and Error
            ErrorProvider1.SetError(cboYear2, "")

            If cboMonth2.SelectedIndex = -1 Then
                strDate = dtpEnd.Value.Month & "/" & dtpEnd.Value.Day
            Else
                If cboDay2.SelectedIndex = -1 Then
                    SetDayBasedOnYearAndMonth(CInt(cboYear2.SelectedItem), CInt(cboMonth2.SelectedItem), _
                                                cboDay2)
                    cboDay2.SelectedIndex = 0
                    strDate = cboMonth2.SelectedItem & "/1"
                Else
                    ' Keeps the chosen day in Tag across the rebuild so it can be clamped to the
                    ' new month's length below.
                    cboDay2.Tag = cboDay2.SelectedItem.ToString
                    SetDayBasedOnYearAndMonth(CInt(cboYear2.SelectedItem), CInt(cboMonth2.SelectedItem), _
                                                cboDay2)
                    If CInt(cboDay2.Tag.ToString) <= cboDay2.Items.Count Then
                        cboDay2.SelectedIndex = CInt(cboDay2.Tag.ToString) - 1

                    Else
                        cboDay2.SelectedIndex = cboDay2.Items.Count - 1

                    End If
                    strDate = cboMonth2.SelectedItem & "/" & cboDay2.SelectedItem
                End If
            End If
            blnDateTimePickerReactNow = False
            ' The rebuilt date goes to the end picker while the flag is cleared. The preset combo
            ' then returns to its first entry.
            dtpEnd.Value = CDate(cboYear2.SelectedItem & "/" & strDate)
            cboDateSelect.SelectedIndex = 0
        Catch ex As Exception
            MessageBox.Show("Invalid Start Date " & vbNewLine & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            blnDateTimePickerReactNow = blnHoldTemp_1
        End Try
    End Sub
End Class
End Namespace
