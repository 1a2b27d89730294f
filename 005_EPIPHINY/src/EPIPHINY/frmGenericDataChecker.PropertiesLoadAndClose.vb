' Holds the caller-set inputs of the data checker form and handles its loading and closing. Load
' reads the dataset, database path, table name and key field from these properties, so they must
' be set before the form opens. Load then resets the flags and checks the connection and key. It
' refreshes the grid and the field list and marks memo fields. Only then does it set blnStartReact
' and fill the data checker tab. On closing, if the query tab is active, edits found in the grid
' can be saved through adpCurrentTableNew; otherwise the user is asked to confirm.
#Region " Imports "

Imports ADODB
Imports ValiTest
Imports System.IO
Imports System.Data.OleDb
Imports System.Configuration.Install
Imports EltaTix
Imports SensorDataFastLane
Imports System.Data.SqlClient
#End Region

Namespace EPIPHINY
Partial Public Class frmGenericDataChecker
    Inherits System.Windows.Forms.Form

#Region "DESIGNER ELEMENT DECLARATIONS"

#End Region

#Region " Declarations: User "

    ''' <summary>
    ''' Used by Load only for connection type 0: it becomes the Access file path when the dataset
    ''' has no type yet, it is checked with File.Exists, and a log name is derived from it.
    ''' </summary>
    Public Property CurrentWorkingOnDatabasePath() As String
        <System.Diagnostics.DebuggerStepThrough()> Get
            Return Me.m_strCurrentWorkingOnDatabasePath
        End Get
        <System.Diagnostics.DebuggerStepThrough()> Set(ByVal Value As String)
            Me.m_strCurrentWorkingOnDatabasePath = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Upper-cased during Load when the connection type is 3, then passed to
    ''' FieldExistsInTableWithActionGeneral.
    ''' </summary>
    Public Property InputDataTableName() As String
        <System.Diagnostics.DebuggerStepThrough()> Get
            Return m_strInputTableName
        End Get
        <System.Diagnostics.DebuggerStepThrough()> Set(ByVal Value As String)
            m_strInputTableName = Value
        End Set
    End Property

    ''' <summary>
    ''' An empty value only adds a status message; Load still continues.
    ''' </summary>
    Public Property FieldAsPrimaryKey() As String
        <System.Diagnostics.DebuggerStepThrough()> Get
            Return m_strFieldAsPK
        End Get
        <System.Diagnostics.DebuggerStepThrough()> Set(ByVal Value As String)
            m_strFieldAsPK = Value
        End Set
    End Property

    Public Property MemoToSave() As String
        <System.Diagnostics.DebuggerStepThrough()> Get
            Return m_strMemoToSave
        End Get
        <System.Diagnostics.DebuggerStepThrough()> Set(ByVal Value As String)
            m_strMemoToSave = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads the form-level flag, which Load resets to False.
    ''' </summary>
    Public ReadOnly Property UserMadeChanges() As Boolean
        <System.Diagnostics.DebuggerStepThrough()> Get
            Return blnUserMadeChanges
        End Get
    End Property


    ''' <summary>
    ''' Load reads ConnectionTypeIndex, ConnectionString and EpiDatasetPath from this object; if it
    ''' is Nothing, Load fails into its Catch and the form closes.
    ''' </summary>
    Public Property SelectedDataset() As EltaTix.clsEpiphinyDataset
        <System.Diagnostics.DebuggerStepThrough()> Get
            Return Me.m_objCurrentEpiDB
        End Get
        <System.Diagnostics.DebuggerStepThrough()> Set(ByVal Value As EltaTix.clsEpiphinyDataset)
            Me.m_objCurrentEpiDB = Value
        End Set
    End Property


    Public Property QueryCurrent() As clsQuerySqlStatement
        <System.Diagnostics.DebuggerStepThrough()> Get
            Return Me.m_CurrentQuery
        End Get
        <System.Diagnostics.DebuggerStepThrough()> Set(ByVal Value As clsQuerySqlStatement)
            Me.m_CurrentQuery = Value
        End Set
    End Property

#Region " LOAD EVENT "

    Private Sub frmGenericDataChecker_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            ' blnStartReact stays False until the grid, field lists and memo marks are ready, and
            ' is set True just before PopulateDataCheckerTab.
            blnStartReact = False
            blnUserMadeChanges = False

            AssignContextMenuInTheOldWay()

            objValiTestActions.OutSideCallToInitializeAll("")


            '-----SET SOME SPECIAL CONFIGS------
            If (SelectedDataset.ConnectionTypeIndex = -1) Then
                SelectedDataset.ConnectionTypeIndex = 0
                SelectedDataset.EpiAccessDatabase.ConnectionFilePath = CurrentWorkingOnDatabasePath
            End If

            'Added on 7/30/2010 to prevent empty call
            If Len(FieldAsPrimaryKey) = 0 Then
                InsertMessage("Primary Key Field is not assigned", True)
            End If
            'end

            Dim aFieldList As ArrayList
            Dim strFilterByGroup As String
            strFilterByGroup = ""
            aFieldList = New ArrayList()

            ' Type 3 gets the table and key names upper-cased before they are used in any lookup.
            If (SelectedDataset.ConnectionTypeIndex = 3) Then
                InputDataTableName = InputDataTableName.ToUpper()
                FieldAsPrimaryKey = FieldAsPrimaryKey.ToUpper()
            End If

            ' aFieldList is filled by this call; the memo loop below reads FieldDataType,
            ' FieldName and FieldDataFormat from its entries.
            FieldExistsInTableWithActionGeneral(SelectedDataset.ConnectionTypeIndex, SelectedDataset.ConnectionString, InputDataTableName, "systemFlag", strFilterByGroup, aFieldList)

            If (SelectedDataset.ConnectionTypeIndex = 0) Then
                ' A missing file ends Load after the message, but the form stays open with an
                ' empty grid and blnStartReact still False.
                If (System.IO.File.Exists(CurrentWorkingOnDatabasePath) = False) Then
                    InsertMessage("Current working on database is not available: " & CurrentWorkingOnDatabasePath, True)
                    Exit Sub
                Else
                    InsertMessage("Current working on database: " & CurrentWorkingOnDatabasePath, False)
                End If
            Else
                'nothing to do so far
                InsertMessage("Current working on database: " & SelectedDataset.EpiDatasetPath, False)
            End If

            'MAKE SURE NO ERROR IN FETCHING DATA
            If (RefreshDataGridWithAllDataAndPopulateFieldList() = False) Then
                Exit Sub
            End If
            '===================================

            'GET FIELDS DETAILS, INFO
            If (GetAllFieldsNameFromDatabase() = False) Then
                Exit Sub
            End If
            '========================

            'CHECK HAS ANY MEMO FIELD
            Dim blnHasMemo As Boolean = False
            Dim strFieldNameWithMemoTag As String = ""

            ' Each string field's DATAFORMAT is copied into aFiledNamesListFromDB; format "0" also
            ' counts as memo. For example, NOTES with "0" and CITY with "50" give the message
            ' "...memo field: NOTES", and two memo fields A and B give "A, B".
            For i As Integer = 0 To aFieldList.Count - 1
                If (aFieldList(i).FieldDataType.ToString().ToUpper = "system.string".ToUpper) Then
                    SetTextSizeAndMarkFieldAsMemo(aFieldList(i).FieldName.ToString(), aFieldList(i).FieldDataFormat.ToString())

                    If (aFieldList(i).FieldDataFormat.ToString() = "0") Then
                        blnHasMemo = True
                        If (Len(strFieldNameWithMemoTag) = 0) Then
                            strFieldNameWithMemoTag = aFieldList(i).FieldName.ToString()
                        Else
                            strFieldNameWithMemoTag = strFieldNameWithMemoTag & ", " & aFieldList(i).FieldName.ToString()
                        End If
                    End If
                End If
            Next

            If (blnHasMemo = True) Then
                InsertMessage("Current working on database has memo field: " & strFieldNameWithMemoTag, False)
            End If
            '======================


            Dim strArrListOfFieldname(aFiledNamesListFromDB.Count - 1) As String

            For i As Integer = 0 To aFiledNamesListFromDB.Count - 1
                strArrListOfFieldname(i) = aFiledNamesListFromDB(i).FieldName.ToString()
            Next

            blnStartReact = True

            PopulateDataCheckerTab()

            ' The same load time is stored as text in both tab tags.
            datTimeStampWhenDataFromDBChanged = Now()
            tabDataChecker.Tag = CStr(datTimeStampWhenDataFromDBChanged)
            tabQuery.Tag = CStr(datTimeStampWhenDataFromDBChanged)

            '-----HERE WE ARE PLACING THE PROGRESSBAR---------
            Me.StatusBar1.Controls.Add(ProgressBar1)
            Me.stpMessage.Style = StatusBarPanelStyle.Text


            If (SelectedDataset.ConnectionTypeIndex = 0) Then
                Dim strLogPath As String
                ' Drops the last four characters and appends ".log", e.g. "C:\data\survey.mdb"
                ' becomes "C:\data\survey.log"; this assumes a three-letter extension.
                strLogPath = Mid(CurrentWorkingOnDatabasePath, 1, Len(CurrentWorkingOnDatabasePath) - 4) & ".log"
            Else
                'Nothing
            End If

        Catch ex As Exception
            ' Any load error is shown with its number, and the form is closed instead of being
            ' left half-initialised.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        Finally
            GC.Collect()
        End Try
    End Sub

#End Region

#Region "BUTTON OK CLICK: DONE TASK"

    ''' <summary>
    ''' OK only closes; any save prompt comes from the Closing handler.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

        '-------NOW CLOSE EVERYTHING AND BE BACK TO THE MAIN FORM--------
        Me.Close()

    End Sub

#End Region

#Region "CLOSE ME EVENT"
    Private Sub frmGenericDataChecker_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        Try
            Dim strMsg As String
            strMsg = ""

            ' This local receives the result of FinalScanDatagrid and is separate from the form
            ' field of the same name, so UserMadeChanges is not updated here.
            Dim blnUserMadeChanges As Boolean = False

            If TabControl1.SelectedTab Is tabQuery Then

                ' If the scan returns False, the handler exits without setting e.Cancel, so the
                ' form closes without a prompt.
                If (FinalScanDatagrid(DataGridView1, dstShowResultNew.Tables("NewSelection"), blnUserMadeChanges) = False) Then
                    Exit Sub
                End If

                If (blnUserMadeChanges = True) Then
                    strMsg = "Do you want to save the changes while leaving the data checker window?"
                    Dim msgResp As DialogResult

                    msgResp = MessageBox.Show(strMsg, modSystem.g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)

                    ' No closes without saving; Cancel keeps the form open; Yes writes the
                    ' NewSelection table back through the adapter.
                    If (msgResp = DialogResult.No) Then
                        Exit Sub
                    ElseIf msgResp = DialogResult.Cancel Then
                        e.Cancel = True
                    ElseIf (msgResp = DialogResult.Yes) Then
                        'save the changes
                        Try
                            adpCurrentTableNew.Update(dstShowResultNew.Tables("NewSelection"))
                        Catch exUpdate As Exception
                            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
                            ' A failed update keeps the form open so the edits are not lost.
                            e.Cancel = True
                        End Try

                    End If
                Else

                    'do nothing

                End If
            Else

                ' Any tab other than the query tab only asks for confirmation, and answering No
                ' cancels the close.
                strMsg = "Close the data checker window?"
                Dim msgResp As DialogResult
                msgResp = MessageBox.Show(strMsg, modSystem.g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                If (msgResp = DialogResult.No) Then
                    e.Cancel = True
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region " FUNCTION: FindReservedField"

    ''' <summary>
    ''' Compares names case-insensitively and returns True on the first match; an empty list, no
    ''' match (the function's default) or an error gives False.
    ''' </summary>
    Private Function FindReservedField(ByVal strGivenFieldName As String) As Boolean
        Try
            Dim i As Integer
            If (aFiledNamesListFromDB.Count = 0) Then Return False

            For i = 0 To aFiledNamesListFromDB.Count - 1
                If (aFiledNamesListFromDB(i).FieldName.ToString().ToUpper() = strGivenFieldName.ToUpper()) Then
                    Return True
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

#End Region

#Region " FUNCTION: AssignContextMenuInTheOldWay "

    ''' <summary>
    ''' Attaches classic ContextMenu objects to the controls; the four FF field-name combo boxes
    ''' share one menu.
    ''' </summary>
    Private Sub AssignContextMenuInTheOldWay()
        Try


            Me.lstAllValuesFromDB.ContextMenu = Me.ctxShowMoreActions_DBField

            Me.cboFilters.ContextMenu = Me.ctxShowMoreActions_Filters

            Me.cboFFFieldName1.ContextMenu = Me.ctxSelectFFField
            Me.cboFFFieldName2.ContextMenu = Me.ctxSelectFFField
            Me.cboFFFieldName3.ContextMenu = Me.ctxSelectFFField
            Me.cboFFFieldName4.ContextMenu = Me.ctxSelectFFField

            Me.lstFieldValueFromVVLLib.ContextMenu = Me.ctxShowMoreInfo_VVL

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "FUNCTION: SetTextSizeAndMarkFieldAsMemo"
    ''' <summary>
    ''' Check field
    ''' </summary>
    ''' <param name="strGivenFieldName"></param>
    ''' <param name="strGivenTextSize"></param>
    ''' <remarks>By default all text field is created as a varchar(255).
    ''' In our db structure when storing information in SYSTEMCONFIG table for TEXT kind of field,as DATAFORMAT 
    ''' we are storing the text field size. In some cases the textfield size may be equal with the allowed 
    ''' maximum size. These cases are sort of memo field
    ''' If the text field size is 0 then change the control box a text box of size 400*200.
    ''' editing is allowed in the cell.</remarks>
    Private Sub SetTextSizeAndMarkFieldAsMemo(ByVal strGivenFieldName As String, ByVal strGivenTextSize As String)
        ' Matches entries by their ToString() value, upper-cased, and stops at the first match.
        ' The given size goes into FieldCategory, and "0" also sets FieldDescription to "MEMO". If
        ' nothing matches, the list is left unchanged.
        Try

            Dim intFieldIndex As Integer
            For intFieldIndex = 0 To aFiledNamesListFromDB.Count - 1

                If aFiledNamesListFromDB(intFieldIndex).ToString().ToUpper = strGivenFieldName.ToUpper Then
                    aFiledNamesListFromDB(intFieldIndex).FieldCategory = strGivenTextSize
                    If strGivenTextSize = "0" Then
                        aFiledNamesListFromDB(intFieldIndex).FieldDescription = "MEMO" 'CLOB
                    End If
                    Exit For
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class

End Namespace
