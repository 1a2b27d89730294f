Option Compare Text

Imports System.IO
Imports EltaTix

''' <summary>
''' The core of the tData report form: the properties its callers set, the start-up from the
''' database and the refresh of each tab after the data has changed.
''' </summary>
Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Indexes into astrReservedField_tData / astrReservedFieldTranslated_tData.
    ''' </summary>
    Public Enum enuReportReservedFieldName_tData
        ID = 0
        SampleDate = 1
        Location = 2
        Parameter = 3
        TextResult = 4
        Medium = 5
        Unit = 6
        CAS = 7
        Qualifier = 8
        GraphicResult = 9
        NumericResult = 10
        DetectionLimit = 11
        RDL = 12
        PQL = 13
        Modifier = 14
        Source = 15
        CustomFlag = 16
        SampBegDepth = 17
        SampEndDepth = 18
        ReportDate = 19
    End Enum

#Region " Public properties "
    Public Property CurrentWorkingOnDatabasePath() As String
        Get
            Return m_strCurrentWorkingOnDatabasePath
        End Get
        Set(ByVal Value As String)
            m_strCurrentWorkingOnDatabasePath = Value
        End Set
    End Property

    Public Property InputDataTableName() As String
        Get
            Return m_strResultTableName
        End Get
        Set(ByVal Value As String)
            m_strResultTableName = Value
        End Set
    End Property

    Public Property SelectedDataset() As clsEpiphinyDataset
        Get
            Return m_objCurrentEpiDB
        End Get
        Set(ByVal Value As clsEpiphinyDataset)
            m_objCurrentEpiDB = Value
        End Set
    End Property

    Public Property KeeptDataExtraFields() As Boolean
        Get
            Return m_blnKeepExtra
        End Get
        Set(ByVal Value As Boolean)
            m_blnKeepExtra = Value
        End Set
    End Property

    Public Property CloseAndBack() As Boolean
        Get
            Return m_blnGoBack
        End Get
        Set(ByVal Value As Boolean)
            m_blnGoBack = Value
        End Set
    End Property

    Public Property MemoToSave() As String
        Get
            Return m_strMemoToSave
        End Get
        Set(ByVal Value As String)
            m_strMemoToSave = Value
        End Set
    End Property

    Public Property OriginalDataSourcePath() As String
        Get
            Return m_strInputFilePath
        End Get
        Set(ByVal Value As String)
            m_strInputFilePath = Value
        End Set
    End Property

    ''' <summary>
    ''' True when the form was opened for QA/QC and the data was changed, so the caller takes the
    ''' checked records back.
    ''' </summary>
    Public ReadOnly Property UserFinalQaCommit() As Boolean
        Get
            Return blnUserFinalQaCommit
        End Get
    End Property
#End Region

    Public Sub OutSideCallToInitializeAll(ByVal strGivenTemplatePath As String)
        'Distinguished from the process if this form was launched by clicking the main menu
        SystemInitializeFromOutside(strGivenTemplatePath)
    End Sub

    Private Sub frmReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            blnLoadFinished = False
            blnUserFinalQaCommit = False
            m_blnGoBack = False
            g_blnUserQAQC_RequiresRefresh = False

            ' -1 means the caller chose no connection type: the Access file of
            ' CurrentWorkingOnDatabasePath is used.
            If SelectedDataset.ConnectionTypeIndex = -1 Then
                SelectedDataset.ConnectionTypeIndex = 0
                SelectedDataset.EpiAccessDatabase.ConnectionFilePath = CurrentWorkingOnDatabasePath
            End If

            Me.StatusBar1.Controls.Add(Me.ProgressBar1)
            Me.stpMessage.Style = StatusBarPanelStyle.Text
            Me.ProgressBar1.Visible = False

            If SelectedDataset.ConnectionTypeIndex = 0 Then
                If Not File.Exists(CurrentWorkingOnDatabasePath) Then
                    InsertMessage("Current working on database is not available: " & CurrentWorkingOnDatabasePath, True)
                    Exit Sub
                End If
                lblDBPath.Text = CurrentWorkingOnDatabasePath
            Else
                lblDBPath.Text = SelectedDataset.EpiDatasetPath
            End If
            lblLogPath.Text = g_strOutsidePredefinedLogFilePath

            rtfLog.Text = "QA/QC of table [" & InputDataTableName & "] in " & lblDBPath.Text & " (" & Now.ToString & ")"
            If Len(OriginalDataSourcePath) > 0 Then rtfLog.Text = rtfLog.Text & vbCrLf & " - Data source: " & OriginalDataSourcePath
            If Len(MemoToSave) > 0 Then rtfLog.Text = rtfLog.Text & vbCrLf & " - " & MemoToSave

            If Not GetFieldsNameFromDatabaseAndMakeVVLArray(SelectedDataset, InputDataTableName, aFiledNamesListFromDB, False) Then
                InsertMessage("Unable to read the fields of table [" & InputDataTableName & "]", True)
                Exit Sub
            End If

            ' The reserved fields (and QAFlag) that the table holds, for the QC queries.
            ReservedFields = ""
            For Each objField As Object In aFiledNamesListFromDB
                Dim strField As String = objField.FieldName.ToString
                If strField = "QAFlag" OrElse Array.IndexOf(astrReservedFieldTranslated_tData, strField) >= 0 Then
                    If Len(ReservedFields) > 0 Then ReservedFields &= ", "
                    ReservedFields &= "[" & strField & "]"
                End If
            Next

            ' The fields offered for the duplicates check are the ones not chosen yet.
            lstAllFieldsForDupsChecking.Items.Clear()
            For Each objField As Object In aFiledNamesListFromDB
                Dim strField As String = objField.FieldName.ToString
                If Not lstSelectedFields.Items.Contains(strField) Then
                    lstAllFieldsForDupsChecking.Items.Add(strField)
                End If
            Next

            ResetLogicField()
            UpdateUIWithFieldName()
            PopulateDataCheckerTab()

            lblPath_P.Text = g_strINIOriginals(0)
            lblPath_L.Text = g_strINIOriginals(1)
            If Len(lblPath_P.Text) > 0 AndAlso File.Exists(lblPath_P.Text) Then FindAllParametersFromLib(lblPath_P.Text, aParameterListFromLib, False)
            If Len(lblPath_L.Text) > 0 AndAlso File.Exists(lblPath_L.Text) Then FindAllLocationsFromLib(lblPath_L.Text, aLocationListFromLib, False)

            InsertMessage("Current working on database: " & lblDBPath.Text, False)

            datTimeStampWhenDataFromDBChanged = Now
            blnLoadFinished = True
            ForceRefreshWhenDatabaseChanged()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The progress window that frmFieldMatching started for the loading ends here. It is
            ' closed on its own thread and its thread left to end: under Mono an aborted
            ' ShowDialog leaves every other window disabled. This window's own ShowDialog has
            ' disabled it too, and a disabled form ignores Close. Under Mono the thread is not started
            ' and the window is on this thread.
            Try
                If trdProgressFromParent IsNot Nothing AndAlso (trdProgressFromParent.IsAlive OrElse trdProgressFromParent.ThreadState = Threading.ThreadState.Unstarted) Then
                    For Each frmOpen As Form In Application.OpenForms
                        If TypeOf frmOpen Is frmProcessing Then
                            frmOpen.Invoke(New MethodInvoker(Sub()
                                                                 frmOpen.Enabled = True
                                                                 frmOpen.Close()
                                                             End Sub))
                            Exit For
                        End If
                    Next
                    If trdProgressFromParent.IsAlive AndAlso Not trdProgressFromParent.Join(5000) Then trdProgressFromParent.Abort()
                End If
            Catch exThread As Exception
            End Try
            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the selected tab from the database and stamps its Tag with the current change time.
    ''' The other tabs reload when they are next selected (TabControl1_SelectedIndexChanged).
    ''' </summary>
    Private Sub ForceRefreshWhenDatabaseChanged()
        Dim strConn As String
        Try
            If TabControl1.SelectedTab Is Nothing Then Exit Sub
            strConn = SelectedDataset.ConnectionString

            If TabControl1.SelectedTab Is tabParameter Then
                If g_blnSkipScanDB Then
                    FindAllParameter_SkipScanDB()
                Else
                    FindAllParametersFromDB(strConn, InputDataTableName, strLogicField_Parameter, strLogicField_CAS)
                End If
                MarkMatchedParameter()
                ShowParametersFromDB()
                ShowParametersFromLib()
            ElseIf TabControl1.SelectedTab Is tabLocation Then
                If g_blnSkipScanDB Then
                    FindAllLocation_SkipScanDB()
                Else
                    FindAllLocationsFromDB(strConn, InputDataTableName, strLogicField_Location)
                End If
                MarkMatchedLocation()
                ShowLocationsFromDB()
                ShowLocationsFromLib()
            ElseIf TabControl1.SelectedTab Is tabDate Then
                FindAllSampleDateFromDB(strConn, False, InputDataTableName, strLogicField_SampleDate)
                MarkSampleDate()
                ShowSampleDateFromDB()
                If blnHistrogramInitilized Then
                    RefreshThreeHistograms()
                Else
                    SetupGraph()
                    blnHistrogramInitilized = True
                End If
            ElseIf TabControl1.SelectedTab Is tabQualifier Then
                FindAllQualifiersFromDB(strConn, InputDataTableName, astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Qualifier))
                MarkMatchedQualifiers()
                ShowQualifierFromDB()
                ShowQualifierFromLib()
            ElseIf TabControl1.SelectedTab Is tabUnit Then
                FindAllUnitsFromDB(strConn, InputDataTableName, strLogicField_Unit, strLogicField_Medium)
                MarkMatchedUnits()
                ShowUnitFromDB()
                ShowUnitFromLib()
            ElseIf TabControl1.SelectedTab Is tabResult Then
                If blnGraphResultInitilized Then
                    RefreshResultGraph()
                Else
                    SetupGraphResult()
                    blnGraphResultInitilized = True
                End If
            ElseIf TabControl1.SelectedTab Is tabDataChecker Then
                RefreshDataCheckerTab()
            End If

            TabControl1.SelectedTab.Tag = CStr(datTimeStampWhenDataFromDBChanged)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If blnLoadFinished = False Then Exit Sub
        If TabControl1.SelectedTab Is Nothing Then Exit Sub
        ' An unset Tag or "Need Refresh" never equals the stamp, so such a tab reloads.
        If TabControl1.SelectedTab.Tag Is Nothing OrElse TabControl1.SelectedTab.Tag.ToString <> CStr(datTimeStampWhenDataFromDBChanged) Then
            ForceRefreshWhenDatabaseChanged()
        End If
    End Sub

    ''' <summary>
    ''' After a passed Pre Scan the quick fixes and the error list may be used.
    ''' </summary>
    Private Sub TurnOnQC_Controls()
        btnQuickFixLevel1.Enabled = True
        btnQuickFixLevel2.Enabled = True
        btnShowResultWithErrorCheck.Enabled = True
    End Sub

    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBack.Click
        Try
            ' CloseAndBack is set before Close so it is already true while the form closes.
            CloseAndBack = True
            Me.Close()
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmReport_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' The caller's predefined log file gets the log of this session.
            If Len(g_strOutsidePredefinedLogFilePath) > 0 Then
                Dim objSW As New StreamWriter(g_strOutsidePredefinedLogFilePath, False, System.Text.Encoding.Unicode)
                For ii As Integer = 0 To Me.rtfLog.Lines.Length - 1
                    objSW.WriteLine(Me.rtfLog.Lines(ii))
                Next ii
                objSW.Close()
            End If

            If g_blnOpenAsQA Then blnUserFinalQaCommit = g_blnUserQAQC_RequiresRefresh

            ' In DLL mode the host form is told the outcome through its to-do text box.
            If g_blnOpenAsDll AndAlso frmReportParent IsNot Nothing AndAlso g_blnUserQAQC_RequiresRefresh Then
                For Each ctl As Control In frmReportParent.Controls
                    If ctl.Name Like "txt*Todo" Then
                        ctl.Text = "(" & (System.DateTime.Now).ToString() & ") - ValiTest QA/QC updated."
                        Exit For
                    End If
                Next
            End If
        Catch exp As Exception
        End Try
    End Sub

End Class
