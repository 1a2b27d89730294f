Imports System.Data.OleDb

Namespace EPIPHINY
''' <summary>
''' Lists the jobs (clsTaskList) that the parameter and location panels build when an item is
''' edited, added or deleted across several group files and datasets, and runs them on Run.
''' TaskIndex: 1 update a parameter in a group file, 2 rename a parameter in a dataset,
''' 3 update a location in a group file, 4 rename a location in a dataset, 5 remove a parameter
''' from a group file, 6 delete a parameter's records from a dataset, 7 remove a location from a
''' group file, 8 delete a location's records from a dataset, 9 add a parameter to a group file,
''' 10 add a location to a group file.
''' </summary>
Public Class frmJobList

    Private m_aTaskList As New ArrayList

    Public Property TaskList() As ArrayList
        Get
            Return m_aTaskList
        End Get
        Set(ByVal Value As ArrayList)
            m_aTaskList = Value
        End Set
    End Property

    Private Sub frmJobList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lstJobs.Items.Clear()
        If TaskList Is Nothing Then Exit Sub
        For Each objTask As clsTaskList In TaskList
            lstJobs.Items.Add(objTask.TaskDisplayName, True)
        Next
        lblStatus.Text = TaskList.Count & " job(s) to run."
        btnRun.Enabled = TaskList.Count > 0
    End Sub

    Private Sub btnRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRun.Click
        Cursor = Windows.Forms.Cursors.WaitCursor
        Try
            Dim intFailed As Integer = RunCheckedJobs()
            btnRun.Enabled = False
            lblStatus.Text = "Done: " & intFailed & " job(s) failed."
        Finally
            Cursor = Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs the checked jobs in their order and writes the result behind each one. Returns the
    ''' number of jobs that failed.
    ''' </summary>
    Public Function RunCheckedJobs() As Integer
        Dim intFailed As Integer = 0
        For i As Integer = 0 To TaskList.Count - 1
            If i < lstJobs.Items.Count AndAlso Not lstJobs.GetItemChecked(i) Then Continue For
            Dim strMsg As String = ""
            Dim blnDone As Boolean = RunJob(CType(TaskList(i), clsTaskList), strMsg)
            If Not blnDone Then intFailed += 1
            If i < lstJobs.Items.Count Then
                lstJobs.Items(i) = CType(TaskList(i), clsTaskList).TaskDisplayName & IIf(blnDone, "  - done", "  - failed " & strMsg)
            End If
            Dim li As New clsLogItem
            li.LogType = "Group and Dataset Jobs"
            li.LogEvent = CType(TaskList(i), clsTaskList).TaskDisplayName & IIf(blnDone, " (done)", " (failed " & strMsg & ")")
            li.LogLink = CType(TaskList(i), clsTaskList).NeededFilePath
            InsertLogItem(li)
        Next
        Return intFailed
    End Function

    Public Function RunJob(ByVal objTask As clsTaskList, ByRef strReturnMsg As String) As Boolean
        Try
            Select Case objTask.TaskIndex
                Case 1
                    Return UpdateParameterInList(objTask.NeededFilePath, objTask.NeededOriginalParameter, objTask.NeededParameter, strReturnMsg)
                Case 2
                    Return RunJobInDataset(objTask.NeededFilePath, "UPDATE [" & gTDATA & "] SET [" & astrReservedFieldTranslated_tData(tData.ParameterName) & "] = ? WHERE [" & astrReservedFieldTranslated_tData(tData.ParameterName) & "] = ?", _
                                           strReturnMsg, objTask.NeededParameter.ParameterName, objTask.NeededOriginalParameter.ParameterName)
                Case 3
                    Return UpdateLocationInList(objTask.NeededFilePath, objTask.NeededOriginalLocation, objTask.NeededLocation, strReturnMsg)
                Case 4
                    Return RunJobInDataset(objTask.NeededFilePath, "UPDATE [" & gTDATA & "] SET [" & astrReservedFieldTranslated_tData(tData.LocationName) & "] = ? WHERE [" & astrReservedFieldTranslated_tData(tData.LocationName) & "] = ?", _
                                           strReturnMsg, objTask.NeededLocation.LocationName, objTask.NeededOriginalLocation.LocationName)
                Case 5
                    Return RemoveParameterFromList(objTask.NeededFilePath, objTask.NeededParameter.ParameterName, strReturnMsg)
                Case 6
                    Return RunJobInDataset(objTask.NeededFilePath, "DELETE FROM [" & gTDATA & "] WHERE [" & astrReservedFieldTranslated_tData(tData.ParameterName) & "] = ?", _
                                           strReturnMsg, objTask.NeededParameter.ParameterName)
                Case 7
                    Return RemoveLocationFromList(objTask.NeededFilePath, objTask.NeededLocation.LocationName, strReturnMsg)
                Case 8
                    Return RunJobInDataset(objTask.NeededFilePath, "DELETE FROM [" & gTDATA & "] WHERE [" & astrReservedFieldTranslated_tData(tData.LocationName) & "] = ?", _
                                           strReturnMsg, objTask.NeededLocation.LocationName)
                Case 9
                    Return InsertNewParameterToGroupList(objTask.NeededFilePath, objTask.NeededParameter, strReturnMsg)
                Case 10
                    Return InsertNewLocationToGroupList(objTask.NeededFilePath, objTask.NeededLocation, strReturnMsg)
                Case Else
                    strReturnMsg = "unknown job " & objTask.TaskIndex
                    Return False
            End Select
        Catch ex As Exception
            strReturnMsg = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>Runs one statement with its values as parameters on the Access dataset at the path.</summary>
    Private Function RunJobInDataset(ByVal strGivenDBPath As String, ByVal strGivenSQL As String, ByRef strReturnMsg As String, ByVal ParamArray aValues() As Object) As Boolean
        If Not System.IO.File.Exists(strGivenDBPath) Then
            strReturnMsg = "dataset not found: " & strGivenDBPath
            Return False
        End If
        g_objConnString.ConnectionFilePath = strGivenDBPath
        Using cnn As New OleDbConnection(g_objConnString.ConnectionString)
            cnn.Open()
            Using cmd As New OleDbCommand(strGivenSQL, cnn)
                For i As Integer = 0 To aValues.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, aValues(i))
                Next
                strReturnMsg = cmd.ExecuteNonQuery() & " record(s)"
            End Using
        End Using
        Return True
    End Function

End Class
End Namespace
