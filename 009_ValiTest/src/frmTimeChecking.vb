' Lets the user attach a checking rule to each Date and Time column in the DateTimeAction list
' supplied by the caller, and reports the outcome through HasValidSetupResult. Load splits the
' entries by FieldName into two list boxes and selects the one matching SelectedDateTimeItem. The
' Set buttons write a rule code into the selected entry's FieldDataFormat and its parameter into
' FieldDescription, and selecting an entry reads them back into the option buttons. Closing runs
' CheckAndSave only when UserRequestUpdate is True, and Open and Save swap the whole list with an
' XML template. Option Compare Text makes every string "=" in this class case-insensitive,
' including the "Date" and "Time" tests.
Option Compare Text
Option Explicit On
Imports EltaTix

Public Class frmTimeChecking

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Result read by the caller after the form closes; only CheckAndSave sets it, and only when
    ''' closing with UserRequestUpdate True.
    ''' </summary>
    Private m_HasValidSetupResult As Boolean
    Public Property HasValidSetupResult() As Boolean
        Get
            Return m_HasValidSetupResult
        End Get
        Set(ByVal Value As Boolean)
            m_HasValidSetupResult = Value
        End Set
    End Property

    ''' <summary>
    ''' The caller's list of column entries, edited in place: deletes, Reset, CheckAndSave pruning
    ''' and Open all change this same ArrayList object rather than assigning a new one, so the
    ''' caller sees the changes through its own reference. It must be set before the form loads.
    ''' </summary>
    Private m_DateTimeAction As ArrayList
    Public Property DateTimeAction() As ArrayList
        Get
            Return m_DateTimeAction
        End Get
        Set(ByVal Value As ArrayList)
            m_DateTimeAction = Value
        End Set
    End Property

    ''' <summary>
    ''' Decides in the Closing handler whether CheckAndSave runs; Close sets it True, while Cancel
    ''' sets it False before closing.
    ''' </summary>
    Private m_blnUserAction As Boolean
    Public Property UserRequestUpdate() As Boolean
        Get
            Return m_blnUserAction
        End Get
        Set(ByVal Value As Boolean)
            m_blnUserAction = Value
        End Set
    End Property

    ''' <summary>
    ''' Must be set before Load; its FieldName picks the tab that opens first and its
    ''' FieldValidValue picks the entry selected in that tab's list.
    ''' </summary>
    Private m_objSelectedItem As clsValidValueList
    Public Property SelectedDateTimeItem() As clsValidValueList
        Get
            Return m_objSelectedItem
        End Get
        Set(ByVal Value As clsValidValueList)
            m_objSelectedItem = Value
        End Set
    End Property

    ''' <summary>
    ''' Read only by Cancel, to warn that a newly added entry has no rule yet.
    ''' </summary>
    Private m_blnHasNewItemAdded As Boolean
    Public Property HasNewItemAdded() As Boolean
        Get
            Return m_blnHasNewItemAdded
        End Get
        Set(ByVal Value As Boolean)
            m_blnHasNewItemAdded = Value
        End Set
    End Property

    ''' <summary>
    ''' True once a Set button is clicked or an entry is deleted; Cancel uses it to decide whether
    ''' to ask before discarding.
    ''' </summary>
    Private blnActionTaken As Boolean

    Private Sub frmTimeChecking_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' The lists are cleared before RefreshListBox because it only appends.
            blnActionTaken = False
            lstDate.Items.Clear()
            lstTime.Items.Clear()
            FillOutYear()
            RefreshListBox()

            ' Filling the year box and selecting a list entry both fire change handlers that check
            ' an option and flag a Set button, so the flags are cleared only after both steps to
            ' open the form without warnings.
            ErrorProvider1.SetError(btnSetTime, "")
            ErrorProvider1.SetError(btnSetDate, "")

            lblHelp.Text = "Tips: " & vbNewLine & "All days/minutes since a starting date/time is 1-based value, " & vbNewLine & "which means Julian day 1 since 1/1/2007 will be 1/1/2007 instead of 1/2/2007, so Julian day 0 since 1/1/2007 means 12/31/2006. " & vbNewLine & vbNewLine & "If your julian data/time is turely 0-based, please adjust the starting date/time by increasing 1, for example, a true 0-based julian day 1 since 1/1/2007 should be 1/2/2007, if that is what you need, please don't use option 1, instead, please use option 2 and set the starting date as 1/2/2007"

        Catch ex As Exception
            ' Inside a Catch, the VB Err object holds the caught exception, so Err.Description and
            ' Err.Number describe ex.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Appends each entry to the Date or Time list by FieldName and tracks its position within that
    ''' list, so the entry matching SelectedDateTimeItem can be selected. Example: entries [Date A,
    ''' Time X, Date B] with selected item Date B put A at index 0 and B at index 1, so j becomes 1,
    ''' the Date tab opens and lstDate selects B.
    ''' </summary>
    Private Sub RefreshListBox()
        Dim i As Integer
        Dim j As Integer
        Dim intSelectedDateListIndex As Integer
        Dim intSelectedTimeListIndex As Integer

        Dim strItemSelectedField As String
        ' Read before the Try, so a missing SelectedDateTimeItem raises to the caller, which is
        ' Load or btnOpen_Click.
        strItemSelectedField = SelectedDateTimeItem.FieldName
        intSelectedDateListIndex = 0
        intSelectedTimeListIndex = 0

        ' j is the index to select; it stays 0, meaning the first entry, when no value matches,
        ' and with duplicate values it ends on the last match.
        j = 0
        Try
            If DateTimeAction.Count > 0 Then
                For i = 0 To DateTimeAction.Count - 1
                    If DateTimeAction(i).FieldName = "Date" Then
                        lstDate.Items.Add(DateTimeAction(i))
                        lstDate.DisplayMember = DateTimeAction(i).FieldValidValue
                        ' The position counter only advances for the list that
                        ' SelectedDateTimeItem belongs to, because j only ever indexes that list.
                        If SelectedDateTimeItem.FieldName = "Date" Then
                            If DateTimeAction(i).FieldValidValue = SelectedDateTimeItem.FieldValidValue Then
                                j = intSelectedDateListIndex
                            End If
                            intSelectedDateListIndex += 1
                        End If
                    End If

                    If DateTimeAction(i).FieldName = "Time" Then
                        lstTime.Items.Add(DateTimeAction(i))
                        lstTime.DisplayMember = DateTimeAction(i).FieldValidValue
                        If SelectedDateTimeItem.FieldName = "Time" Then
                            If DateTimeAction(i).FieldValidValue = SelectedDateTimeItem.FieldValidValue Then
                                j = intSelectedTimeListIndex
                            End If
                            intSelectedTimeListIndex += 1
                        End If
                    End If
                Next

                ' Any FieldName other than "Date" on the selected item opens the Time tab.
                If strItemSelectedField = "Date" Then
                    TabControl1.SelectedTab = tabDate
                    lstDate.SelectedIndex = j
                Else
                    TabControl1.SelectedTab = tabTime
                    lstTime.SelectedIndex = j
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the year box for the fixed-year rule with the 51 years from fifty years ago up to the
    ''' current year, in ascending order. Example: in year Y the items run from Y-50 to Y, and the
    ''' last one, Y, is selected.
    ''' </summary>
    Private Sub FillOutYear()
        Dim i As Integer
        Dim intCurrentYear As Integer

        Try
            cboYear.Items.Clear()
            intCurrentYear = Year(Now)
            For i = (intCurrentYear - 50) To intCurrentYear
                cboYear.Items.Add(CType(i, String))
            Next
            ' Selecting the current year fires cboYear_SelectedIndexChanged, which checks the
            ' fixed-year option; Load clears the resulting flag afterwards.
            cboYear.SelectedIndex = cboYear.Items.Count - 1
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Closing by any route (Close, Cancel, Reset or the window's close box) passes through here,
    ''' but only a True UserRequestUpdate validates and prunes the list.
    ''' </summary>
    Private Sub frmTimeChecking_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            If UserRequestUpdate Then
                CheckAndSave()
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Closes without a prompt when nothing was set or deleted and no new item is pending;
    ''' otherwise it asks first. UserRequestUpdate is set False before Close so that the Closing
    ''' handler skips CheckAndSave.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Dim strPrompt As String
        Dim strPromtTitle As String
        Dim dlgAns As DialogResult
        Try
            If blnActionTaken = False Then
                If HasNewItemAdded Then
                    strPrompt = "You have one new item added and did not set it up, do you want to leave now?" & vbNewLine & _
                                "If you choose leave now, the new item added will NOT be checked during the QA/QC processing."
                    strPromtTitle = "QA/QC"
                    dlgAns = MessageBox.Show(strPrompt, strPromtTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If dlgAns = System.Windows.Forms.DialogResult.Yes Then
                        UserRequestUpdate = False
                        Me.Close()
                    End If
                Else
                    UserRequestUpdate = False
                    Me.Close()
                End If

            Else
                strPrompt = "Do you want to leave without saving the setup?"
                strPromtTitle = "QA/QC"
                dlgAns = MessageBox.Show(strPrompt, strPromtTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If dlgAns = System.Windows.Forms.DialogResult.Yes Then
                    UserRequestUpdate = False
                    Me.Close()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Setting UserRequestUpdate before Close is what makes the Closing handler run CheckAndSave.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        UserRequestUpdate = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sets HasValidSetupResult to True only if at least one entry keeps a non-empty
    ''' FieldDataFormat, and removes every entry without one from DateTimeAction. Example: [Date A
    ''' "DateAction1", Time X ""] loses X and gives True, while [Time X ""] ends empty and gives
    ''' False.
    ''' </summary>
    Private Sub CheckAndSave()
        Dim i As Integer
        Try
            ' The list boxes are not cleared by Reset, so after Reset this test passes and the
            ' empty DateTimeAction is caught by the next check.
            If lstTime.Items.Count = 0 And lstDate.Items.Count = 0 Then
                HasValidSetupResult = False
                Return
            End If

            If DateTimeAction.Count = 0 Then
                HasValidSetupResult = False
                Return
            End If

            If DateTimeAction.Count > 0 Then
                ' Walks backwards so that RemoveAt does not shift entries that have not been
                ' visited yet.
                For i = DateTimeAction.Count - 1 To 0 Step -1
                    If DateTimeAction(i).FieldDataFormat = "" Then
                        DateTimeAction.RemoveAt(i)
                    End If
                Next
            End If

            If DateTimeAction.Count = 0 Then
                HasValidSetupResult = False
                Return
            End If

            HasValidSetupResult = True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Empties DateTimeAction and closes with UserRequestUpdate True, so CheckAndSave runs on the
    ''' empty list and leaves HasValidSetupResult False.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        Dim strPrompt As String
        Dim strPromtTitle As String
        Dim dlgAns As DialogResult

        Try
            strPrompt = "Are you sure you want to reset all the selected Date/Time columns?" & vbNewLine & _
                        "By doing this, no Date/Time column will be checking during the processing."
            strPromtTitle = "QA/QC"
            dlgAns = MessageBox.Show(strPrompt, strPromtTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If dlgAns = System.Windows.Forms.DialogResult.Yes Then
                UserRequestUpdate = True
                DateTimeAction.Clear()
                Me.Close()
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Writes the checked time option into the selected entry as a code plus an optional parameter.
    ''' Only TimeAction2 stores a parameter, the picker's time as a long time string. Option 4
    ''' writes an empty code, which makes lstTime_SelectedIndexChanged show option 4 again and
    ''' CheckAndSave drop the entry.
    ''' </summary>
    Private Sub btnSetTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetTime.Click
        Try
            ' Set before the selection test, so a click with nothing selected still counts as an
            ' action for Cancel.
            blnActionTaken = True
            If lstTime.Items.Count = 0 Or lstTime.SelectedIndex = -1 Then
                Return
            End If

            If optTimeAction1.Checked Then
                lstTime.Items(lstTime.SelectedIndex).FieldDataFormat = "TimeAction1"
                lstTime.Items(lstTime.SelectedIndex).FieldDescription = ""
            End If

            If optTimeAction2.Checked Then
                lstTime.Items(lstTime.SelectedIndex).FieldDataFormat = "TimeAction2"
                lstTime.Items(lstTime.SelectedIndex).FieldDescription = dtpTime.Value.ToLongTimeString()
            End If

            If optTimeAction3.Checked Then
                lstTime.Items(lstTime.SelectedIndex).FieldDataFormat = "TimeAction3"
                lstTime.Items(lstTime.SelectedIndex).FieldDescription = ""
            End If

            If optTimeAction4.Checked Then
                lstTime.Items(lstTime.SelectedIndex).FieldDataFormat = ""
                lstTime.Items(lstTime.SelectedIndex).FieldDescription = ""
            End If

            ' Clears the reminder put on the button by the option and picker handlers, then shows
            ' the saved value, code and parameter.
            ErrorProvider1.SetError(btnSetTime, "")
            StatusBarPanel1.Text = lstTime.Items(lstTime.SelectedIndex).FieldValidValue & "    " & lstTime.Items(lstTime.SelectedIndex).FieldDataFormat & "    " & lstTime.Items(lstTime.SelectedIndex).FieldDescription
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Date counterpart of btnSetTime_Click, but without a Try. DateAction1 stores the chosen year,
    ''' DateAction2 the picker's short date, and DateAction5 the full date-time text; DateAction3
    ''' and DateAction4 store no parameter. Every date option writes a non-empty code, so
    ''' CheckAndSave keeps date entries once they are set.
    ''' </summary>
    Private Sub btnSetDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetDate.Click
        blnActionTaken = True
        If lstDate.Items.Count = 0 Or lstDate.SelectedIndex = -1 Then
            Return
        End If

        If optDateAction1_FixedYearJulian.Checked Then
            lstDate.Items(lstDate.SelectedIndex).FieldDataFormat = "DateAction1"
            lstDate.Items(lstDate.SelectedIndex).FieldDescription = cboYear.SelectedItem.ToString
        End If

        If optDateAction2_FreeJulian.Checked Then
            lstDate.Items(lstDate.SelectedIndex).FieldDataFormat = "DateAction2"
            lstDate.Items(lstDate.SelectedIndex).FieldDescription = dtpDate.Value.ToShortDateString()
        End If

        If optDateAction3_FreeMinutes.Checked Then
            lstDate.Items(lstDate.SelectedIndex).FieldDataFormat = "DateAction3"
            lstDate.Items(lstDate.SelectedIndex).FieldDescription = ""
        End If

        If optDateAction4_GeneralChecking.Checked Then
            lstDate.Items(lstDate.SelectedIndex).FieldDataFormat = "DateAction4"
            lstDate.Items(lstDate.SelectedIndex).FieldDescription = ""
        End If

        If optDateAction5_DoNothing.Checked Then
            lstDate.Items(lstDate.SelectedIndex).FieldDataFormat = "DateAction5"
            lstDate.Items(lstDate.SelectedIndex).FieldDescription = dtpDateAndTime.Value.ToString
        End If

        ErrorProvider1.SetError(btnSetDate, "")
        StatusBarPanel1.Text = lstDate.Items(lstDate.SelectedIndex).FieldValidValue & "    " & lstDate.Items(lstDate.SelectedIndex).FieldDataFormat & "    " & lstDate.Items(lstDate.SelectedIndex).FieldDescription
    End Sub

    ''' <summary>
    ''' Reverses btnSetDate_Click: the stored code checks its option, and the stored text is loaded
    ''' back into the year box or picker. The option is checked before the control changes, so the
    ''' ValueChanged and SelectedIndexChanged handlers find it already checked and do not flag the
    ''' Set button. An entry with no recognised code leaves the options as they were.
    ''' </summary>
    Private Sub lstDate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstDate.SelectedIndexChanged
        Try
            If lstDate.SelectedIndex <> -1 Then
                StatusBarPanel1.Text = "Selected Field: " & lstDate.Items(lstDate.SelectedIndex).FieldValidValue & " in " & lstDate.Items(lstDate.SelectedIndex).FieldName
                If lstDate.Items(lstDate.SelectedIndex).FieldDataFormat = "DateAction1" Then
                    optDateAction1_FixedYearJulian.Checked = True
                    cboYear.SelectedItem = lstDate.Items(lstDate.SelectedIndex).FieldDescription
                End If

                If lstDate.Items(lstDate.SelectedIndex).FieldDataFormat = "DateAction2" Then
                    optDateAction2_FreeJulian.Checked = True
                    ' The text was written by ToShortDateString, and CType parses it back with the
                    ' current culture.
                    dtpDate.Value = CType(lstDate.Items(lstDate.SelectedIndex).FieldDescription, Date)
                End If

                If lstDate.Items(lstDate.SelectedIndex).FieldDataFormat = "DateAction3" Then
                    optDateAction3_FreeMinutes.Checked = True
                End If

                If lstDate.Items(lstDate.SelectedIndex).FieldDataFormat = "DateAction4" Then
                    optDateAction4_GeneralChecking.Checked = True
                End If

                If lstDate.Items(lstDate.SelectedIndex).FieldDataFormat = "DateAction5" Then
                    optDateAction5_DoNothing.Checked = True
                    dtpDateAndTime.Value = CType(lstDate.Items(lstDate.SelectedIndex).FieldDescription, Date)
                End If

            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Reverses btnSetTime_Click, checking the option before setting the picker for the same reason
    ''' as on the Date side.
    ''' </summary>
    Private Sub lstTime_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstTime.SelectedIndexChanged
        Try
            If lstTime.SelectedIndex <> -1 Then
                StatusBarPanel1.Text = "Selected Field: " & lstTime.Items(lstTime.SelectedIndex).FieldValidValue & " in " & lstTime.Items(lstTime.SelectedIndex).FieldName
                If lstTime.Items(lstTime.SelectedIndex).FieldDataFormat = "TimeAction1" Then
                    optTimeAction1.Checked = True
                End If

                If lstTime.Items(lstTime.SelectedIndex).FieldDataFormat = "TimeAction2" Then
                    optTimeAction2.Checked = True
                    ' The stored value is only a time, so today's date is put in front of it to
                    ' build a full Date for the picker.
                    dtpTime.Value = CDate(Now.ToShortDateString() & " " & lstTime.Items(lstTime.SelectedIndex).FieldDescription)
                End If

                If lstTime.Items(lstTime.SelectedIndex).FieldDataFormat = "TimeAction3" Then
                    optTimeAction3.Checked = True
                End If

                If lstTime.Items(lstTime.SelectedIndex).FieldDataFormat = "" Then
                    optTimeAction4.Checked = True
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' On Delete, after confirmation, removes the selected column from DateTimeAction and from the
    ''' list box. All Date entries with the same FieldValidValue are removed, compared without
    ''' regard to case. The list item is removed last because the loop reads it on every pass.
    ''' </summary>
    Private Sub lstDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstDate.KeyDown
        Dim strPrompt As String
        Dim strPromtTitle As String
        Dim dlgAns As DialogResult
        Dim i As Integer

        Try
            If lstDate.SelectedIndex = -1 Then
                Return
            End If

            If e.KeyCode = Keys.Delete Then
                strPrompt = "Do you want to remove this column [" & lstDate.Items(lstDate.SelectedIndex).FieldValidValue & _
                                            "] from the Date format checking list?"
                strPromtTitle = "QA/QC"
                dlgAns = MessageBox.Show(strPrompt, strPromtTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If dlgAns = System.Windows.Forms.DialogResult.Yes Then
                    ' Walks backwards so that RemoveAt does not skip the entry after each one
                    ' removed.
                    For i = DateTimeAction.Count - 1 To 0 Step -1
                        If DateTimeAction(i).FieldName = "Date" Then
                            If DateTimeAction(i).FieldValidValue = lstDate.Items(lstDate.SelectedIndex).FieldValidValue Then
                                DateTimeAction.RemoveAt(i)
                            End If
                        End If
                    Next
                    lstDate.Items.RemoveAt(lstDate.SelectedIndex)
                    blnActionTaken = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same as lstDate_KeyDown for Time entries, but with no Try, so an exception here is not
    ''' caught in this handler.
    ''' </summary>
    Private Sub lstTime_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstTime.KeyDown
        Dim strPrompt As String
        Dim strPromtTitle As String
        Dim dlgAns As DialogResult
        Dim i As Integer

        If lstTime.SelectedIndex = -1 Then
            Return
        End If

        If e.KeyCode = Keys.Delete Then
            strPrompt = "Do you want to remove this column [" & lstTime.Items(lstTime.SelectedIndex).FieldValidValue & _
                                        "] from the Time format checking list?"
            strPromtTitle = "QA/QC"
            dlgAns = MessageBox.Show(strPrompt, strPromtTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If dlgAns = System.Windows.Forms.DialogResult.Yes Then
                For i = DateTimeAction.Count - 1 To 0 Step -1
                    If DateTimeAction(i).FieldName = "Time" Then
                        If DateTimeAction(i).FieldValidValue = lstTime.Items(lstTime.SelectedIndex).FieldValidValue Then
                            DateTimeAction.RemoveAt(i)
                        End If
                    End If
                Next
                lstTime.Items.RemoveAt(lstTime.SelectedIndex)
                blnActionTaken = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Changing the picker, by the user or in code, checks the free-Julian option if needed and
    ''' flags btnSetDate until the change is applied.
    ''' </summary>
    Private Sub dtpDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDate.ValueChanged
        If optDateAction2_FreeJulian.Checked = False Then
            optDateAction2_FreeJulian.Checked = True
            ErrorProvider1.SetError(btnSetDate, "You must click on this button to complete the change")
        End If

    End Sub

    Private Sub optDateAction1_FixedYearJulian_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDateAction1_FixedYearJulian.Click
        ErrorProvider1.SetError(btnSetDate, "You must click on this button to complete the change")
    End Sub

    Private Sub optDateAction2_FreeJulian_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDateAction2_FreeJulian.Click
        ErrorProvider1.SetError(btnSetDate, "You must click on this button to complete the change")
    End Sub

    ''' <summary>
    ''' The Handles clause, not the method name, chooses the control: together the three handlers
    ''' below cover options 3, 4 and 5, so clicking any of the five date options flags btnSetDate.
    ''' </summary>
    Private Sub optDateAction3_FreeMinutes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDateAction4_GeneralChecking.Click
        ErrorProvider1.SetError(btnSetDate, "You must click on this button to complete the change")
    End Sub

    Private Sub optDateAction4_GeneralChecking_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDateAction5_DoNothing.Click
        ErrorProvider1.SetError(btnSetDate, "You must click on this button to complete the change")
    End Sub

    Private Sub optDateAction5_DoNothing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDateAction3_FreeMinutes.Click
        ErrorProvider1.SetError(btnSetDate, "You must click on this button to complete the change")
    End Sub

    ''' <summary>
    ''' Also fires when FillOutYear selects the current year during Load.
    ''' </summary>
    Private Sub cboYear_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboYear.SelectedIndexChanged
        If optDateAction1_FixedYearJulian.Checked = False Then
            optDateAction1_FixedYearJulian.Checked = True
            ErrorProvider1.SetError(btnSetDate, "You must click on this button to complete the change")
        End If

    End Sub

    ''' <summary>
    ''' Time counterpart of dtpDate_ValueChanged, flagging btnSetTime.
    ''' </summary>
    Private Sub dtpTime_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpTime.ValueChanged
        If optTimeAction2.Checked = False Then
            optTimeAction2.Checked = True
            ErrorProvider1.SetError(btnSetTime, "You must click on this button to complete the change")
        End If

    End Sub

    Private Sub optTimeAction4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTimeAction4.Click
        ErrorProvider1.SetError(btnSetTime, "You must click on this button to complete the change")
    End Sub

    Private Sub optTimeAction3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTimeAction3.Click
        ErrorProvider1.SetError(btnSetTime, "You must click on this button to complete the change")
    End Sub

    Private Sub optTimeAction2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTimeAction2.Click
        ErrorProvider1.SetError(btnSetTime, "You must click on this button to complete the change")
    End Sub

    Private Sub optTimeAction1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTimeAction1.Click
        ErrorProvider1.SetError(btnSetTime, "You must click on this button to complete the change")
    End Sub

    ''' <summary>
    ''' Loads an XML template chosen by the user in place of the current entries, then rebuilds both
    ''' lists, using SelectedDateTimeItem again to pick the tab and entry.
    ''' </summary>
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        Dim strFile As String
        Try
            With OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open the Date/Time format checking template"
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                strFile = System.IO.Path.GetFullPath(OpenFileDialog1.FileName)
                ' Returns without changes when the chosen path does not exist.
                If System.IO.File.Exists(strFile) = False Then
                    Return
                End If

                ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
                ' OpenFormatSetup empties both lists only on a successful load, so they are
                ' emptied here as well before RefreshListBox appends the entries again.
                OpenFormatSetup(strFile)
                lstDate.Items.Clear()
                lstTime.Items.Clear()
                RefreshListBox()
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)

        End Try


    End Sub
    ''' <summary>
    ''' Reads the template into a temporary list first, so a failed read leaves DateTimeAction and
    ''' both lists unchanged. On success the entries are copied into the existing DateTimeAction
    ''' object, so the caller's reference receives them.
    ''' </summary>
    Private Sub OpenFormatSetup(ByVal strGivenPath As String)

        Dim arrSavedValidValueItems As ArrayList
        Dim i As Integer
        Try
            arrSavedValidValueItems = New ArrayList

            If OpenValidValueListTemplate(strGivenPath, arrSavedValidValueItems, False) = False Then
                Return
            End If

            lstDate.Items.Clear()
            lstTime.Items.Clear()
            DateTimeAction.Clear()

            For i = 0 To arrSavedValidValueItems.Count - 1
                DateTimeAction.Add(arrSavedValidValueItems(i))
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Writes DateTimeAction as it stands to the chosen file; entries without a code are not
    ''' removed first, since pruning only happens in CheckAndSave. The success message appears only
    ''' when SaveValidValueListCollection returns True.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim strPrompt As String
        Try
            With SaveFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Save the Date/Time format checking template As"
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)
                strPrompt = System.IO.Path.GetFullPath(SaveFileDialog1.FileName)

                If SaveValidValueListCollection(DateTimeAction, True, strPrompt) Then
                    MessageBox.Show("Template file was saved successfully.", "Export", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Index 0 is the Date tab and 1 the Time tab. Selecting the first entry when none is selected
    ''' fires the list's SelectedIndexChanged handler, which updates the status bar and the options.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Try
            If TabControl1.SelectedIndex = 0 Then       'Date
                If lstDate.Items.Count > 0 And lstDate.SelectedIndex = -1 Then
                    lstDate.SelectedIndex = 0
                End If

                Return
            End If

            If TabControl1.SelectedIndex = 1 Then       'Time
                If lstTime.Items.Count > 0 And lstTime.SelectedIndex = -1 Then
                    lstTime.SelectedIndex = 0
                End If

                Return
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Shared by both list boxes through the late-bound sender. Focuses the box and selects the
    ''' entry under the pointer.
    ''' </summary>
    Private Sub AllListBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstTime.MouseDown, lstDate.MouseDown
        Try
            sender.Focus()
            sender.SelectedIndex = sender.IndexFromPoint(New Point(e.X, e.Y))

            ' A click below the last entry selects nothing, giving -1, so the last entry is
            ' selected instead; an empty list keeps -1. Any exception here is discarded without a
            ' message.
            If sender.SelectedIndex = -1 Then
                If sender.Items.Count > 0 Then
                    sender.SelectedIndex = sender.Items.Count - 1
                End If
            End If
        Catch
        End Try
    End Sub


End Class
