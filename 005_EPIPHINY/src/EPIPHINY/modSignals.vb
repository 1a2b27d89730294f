' Tells the query, project and data windows that shared settings have changed: current database,
' parameter group, location group, sample date or limits. Each specific signal first reads the
' target form's MyStatus and returns quietly when the form is NotLoaded. Most query-window signals
' only put ErrorProvider marks on controls so the user reloads by hand, while the data and project
' windows refresh themselves at once and the data window logs a timestamped line. The three
' combined signals send one change to the query window and then the data window. Each specific
' signal catches its own exceptions and shows them in a message box, so a failure in the first
' window still lets the second one be signalled.
Namespace EPIPHINY
Module modSignals

#Region "PUB SIGNALs"

    ''' <summary>
    ''' Sends no signal to the project window; callers that need it must call the project signal
    ''' themselves.
    ''' </summary>
    Public Sub SendSignal_WhenParameterChanges()
        SendSignalToQueryWindowAsParameterGroupChanged()
        SendSignalToDataWindowAsParameterGroupChanged()
    End Sub
    Public Sub SendSignal_WhenLocationChanges()
        SendSignalToQueryWindowAsLocationGroupChanged()
        SendSignalToDataWindowAsLocationGroupChanged()
    End Sub
    ''' <summary>
    ''' Leaves out SendSignalToProjectWindowAsCurrentDBChanged, which has to be called separately
    ''' when the project window's DB tab must follow.
    ''' </summary>
    Public Sub SendSignal_WhenCurrentDBChanged()
        SendSignalToQueryWindowAsCurrentDBChanged()
        SendSignalToDataWindowAsCurrentDBChanged()
    End Sub

#End Region

#Region "SPECIFIC SIGNALS"

    '******Query
    Public Sub SendSignalToQueryWindowAsCurrentDBChanged()
        Try
            ' Without this check the code would touch controls of a form that is not loaded; an
            ' unloaded window is simply skipped.
            If frmMyQueryCriteria.MyStatus = clsWindowsStatus.WindowsStatus.NotLoaded Then Exit Sub
            ' Only marks the refresh button with a message; nothing is reloaded here, and the
            ' query results stay stale until the user refreshes.
            frmMyQueryCriteria.ErrorProvider1.SetError(frmMyQueryCriteria.btnRefresh, "The current working dataset has been changed. Please reload.")

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub SendSignalToQueryWindowAsParameterGroupChanged()
        Try
            If frmMyQueryCriteria.MyStatus = clsWindowsStatus.WindowsStatus.NotLoaded Then Exit Sub
            ' Marks both the combo box that changed and the refresh button, so the user sees what
            ' changed and how to act on it.
            frmMyQueryCriteria.ErrorProvider1.SetError(frmMyQueryCriteria.cboParameterGroup, "The setup of parameter group has been updated, please reload.")
            frmMyQueryCriteria.ErrorProvider1.SetError(frmMyQueryCriteria.btnRefresh, "Please reload.")

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub SendSignalToQueryWindowAsLocationGroupChanged()
        Try
            If frmMyQueryCriteria.MyStatus = clsWindowsStatus.WindowsStatus.NotLoaded Then Exit Sub
            frmMyQueryCriteria.ErrorProvider1.SetError(frmMyQueryCriteria.cboLocationGroup, "The setup of location group has been updated, please reload.")
            frmMyQueryCriteria.ErrorProvider1.SetError(frmMyQueryCriteria.btnRefresh, "Please reload.")

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub SendSignalToQueryWindowWithSampleDateChanged()
        Try
            If frmMyQueryCriteria.MyStatus = clsWindowsStatus.WindowsStatus.NotLoaded Then Exit Sub
            frmMyQueryCriteria.ErrorProvider1.SetError(frmMyQueryCriteria.cboDateSelect, "The setup of SampleDate has been updated, please reload.")

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub SendSignalToQueryWindowWithLimitsChanged()
        Try
            If frmMyQueryCriteria.MyStatus = clsWindowsStatus.WindowsStatus.NotLoaded Then Exit Sub
            ' Unlike the other query signals, a limits change reloads at once instead of flagging
            ' the window for the user.
            frmMyQueryCriteria.LoadLimits()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '******Project
    Public Sub SendSignalToProjectWindowAsCurrentDBChanged()
        Try
            If frmMyProject.MyStatus = clsWindowsStatus.WindowsStatus.NotLoaded Then Exit Sub
            frmMyProject.RefreshDBtab()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '******Data
    Public Sub SendSignalToDataWindowAsCurrentDBChanged()
        Try
            If frmMyDataMain.MyStatus = clsWindowsStatus.WindowsStatus.NotLoaded Then Exit Sub
            ' Logged before the refresh, so the message appears even if RefreshDBView then throws
            ' and the catch shows the error.
            frmMyDataMain.InsertMessage("Current DB was refreshed on: " & Now.ToString, False)
            frmMyDataMain.RefreshDBView()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub SendSignalToDataWindowAsParameterGroupChanged()
        Try
            If frmMyDataMain.MyStatus = clsWindowsStatus.WindowsStatus.NotLoaded Then Exit Sub
            frmMyDataMain.InsertMessage("Parameter Group List was refreshed on: " & Now.ToString, False)
            frmMyDataMain.RefreshMetaParameter()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub SendSignalToDataWindowAsLocationGroupChanged()
        Try
            If frmMyDataMain.MyStatus = clsWindowsStatus.WindowsStatus.NotLoaded Then Exit Sub
            frmMyDataMain.InsertMessage("Location Group List was refreshed on: " & Now.ToString, False)
            frmMyDataMain.RefreshMetaLocation()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Module
End Namespace
