' Lets the user pick a GEMS Excel workbook, check that it holds the required worksheets, and open
' a ValiTest QA/QC report on the current project database. The validate and import links both take
' the path from txtTemplatePath and write it into the shared g_objConnString before building an
' OleDb connection string from it. Validation opens the workbook through OleDb and compares its
' table list with strReservedTableNamesGEMS. Status text is kept in a 50-slot ring buffer:
' InsertMessage writes to it, the back and next status panels step through it, and a double click
' on the message panel copies it to the clipboard.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.IO

Namespace EPIPHINY
Public Class frmImportFromExcel_GEMS

    ''' <summary>
    ''' Slots 0 to 49 form the ring buffer, so 50 messages fit before the oldest are overwritten.
    ''' </summary>
    Dim strAllMsgs(49) As String
    ''' <summary>
    ''' Counts error messages only and is never reset, so error numbers keep rising after the buffer
    ''' wraps.
    ''' </summary>
    Dim intErrMsgCount As Integer
    ''' <summary>
    ''' Slot for the next write; it reaches 50 after the last slot fills, and InsertMessage folds it
    ''' back to 0.
    ''' </summary>
    Dim intAllMsgCount As Integer
    ''' <summary>
    ''' Slot now shown in stpMessage; the back and next panels step from here.
    ''' </summary>
    Dim intMsgIndex As Integer

    ''' <summary>
    ''' Validation passes only if every name here matches a worksheet, ignoring case and the
    ''' trailing "$" that OleDb adds to sheet names.
    ''' </summary>
    Private strReservedTableNamesGEMS() As String = New String() {"tData", "tBoringLog", "tSampleLocation", "tWell"} 'add as they are supported

    Private Sub frmImportFromExcel_GEMS_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Try

        Catch ex As Exception
            ' Inside a Catch block VB fills Err from the caught exception, so this box shows its
            ' message and number; the other handlers use the same pattern.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnOpenTemplate_Click(sender As System.Object, e As System.EventArgs) Handles btnOpenTemplate.Click
        Try
            With OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open GEMS Excel Template file"
                .Filter = "Excel File (*.xls;*.xlsx)|*.xls;*.xlsx"
                .FilterIndex = 1
                .FileName = ""
            End With
            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim strFullFilePath As String = Path.GetFullPath(OpenFileDialog1.FileName)
                ' Returns without touching the text box, so a path that no longer exists leaves
                ' the previous path in place.
                If Not IO.File.Exists(strFullFilePath) Then Return
                ResetCurrentDirectory_AfterFileReturned(strFullFilePath, False)
                txtTemplatePath.Text = strFullFilePath
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the database type passes, the path exists, the workbook opens and
    ''' every reserved tab exists; each failure shows a message box and returns False.
    ''' </summary>
    Private Function CheckExcelTemplatesFormats_GEMS(ByVal strGivenFilePath As String) As Boolean

        ' Any type index above SqlServerDB is rejected before the workbook is touched.
        If MyProject.ProjectCurrentSelectedDBTypeIndex > meDatabaseType.SqlServerDB Then
            MessageBox.Show("The current working on database is supposed to be a GEMS database in Access format.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        ' The Is Nothing test runs first, and OrElse stops evaluation at the first failing test,
        ' so File.Exists never receives Nothing.
        If strGivenFilePath Is Nothing OrElse Len(strGivenFilePath) = 0 OrElse Not File.Exists(strGivenFilePath) Then
            MessageBox.Show("The file path is invalid.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        ' This sets the path on the shared connection-string object, so the change outlasts this
        ' call and affects other users of g_objConnString.
        g_objConnString.ConnectionFilePath = strGivenFilePath

        Dim strCN As String = g_objConnString.ConnectionString & g_objConnString.SetupExcelExtendedProperties(True, False, False)
        Dim cn As New OleDbConnection(strCN)
        Try
            cn.Open()

            'should check if each tab has a valid name match
            Dim schemaTable As DataTable = cn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
            ' A workbook with no tables in its schema has no worksheets, so it fails before the
            ' name check.
            If schemaTable Is Nothing OrElse schemaTable.Rows.Count = 0 Then
                MessageBox.Show("The file format is invalid. " & vbCrLf & strGivenFilePath, g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            Dim blnIsFoundTable As Boolean = False
            Dim i, j As Integer
            Dim aName As String
            ' The outer loop runs over the required names and the inner loop over the workbook's
            ' tabs, so extra tabs are allowed and only the first missing name is reported.
            For j = 0 To strReservedTableNamesGEMS.Length - 1
                blnIsFoundTable = False
                For i = 0 To schemaTable.Rows.Count - 1
                    aName = schemaTable.Rows(i)("TABLE_NAME").ToString
                    ' Mid with the length as start returns the last character; for example
                    ' "tData$" has length 6, its sixth character is "$", and Mid(aName, 1, 5)
                    ' leaves "tData".
                    If Mid(aName, Len(aName)) = "$" Then aName = Mid(aName, 1, Len(aName) - 1)
                    If strReservedTableNamesGEMS(j).Equals(aName, StringComparison.OrdinalIgnoreCase) Then
                        blnIsFoundTable = True
                        Exit For
                    End If
                Next
                If Not blnIsFoundTable Then
                    MessageBox.Show("Table/Tab " & strReservedTableNamesGEMS(j) & " is not found. " & vbCrLf & strGivenFilePath, g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            Next

            Dim aDBName As String = MyProject.ProjectCurrentSelectedDB
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            ' Finally also runs after each Return inside the Try, so the connection closes on
            ' every path once it is open.
            If cn IsNot Nothing AndAlso cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function

    Private Sub txtTemplatePath_DoubleClick(sender As Object, e As System.EventArgs) Handles txtTemplatePath.DoubleClick
        Try
            If Len(txtTemplatePath.Text) = 0 Then Exit Sub
            If Not File.Exists(txtTemplatePath.Text) Then Exit Sub
            Dim aFile As String = txtTemplatePath.Text
            ' Hands the path to Process.Start so the workbook opens outside this form.
            Process.Start(aFile)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lnkValidate_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkValidate.LinkClicked
        Try
            ' LinkVisited records the result of the latest validation, so a failed run clears a
            ' mark left by an earlier pass.
            If CheckExcelTemplatesFormats_GEMS(txtTemplatePath.Text) Then
                lnkValidate.LinkVisited = True
            Else
                lnkValidate.LinkVisited = False
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lnkImport_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkImport.LinkClicked
        Try
            ' The path goes into the shared connection object as typed, without the checks done by
            ' validation.
            g_objConnString.ConnectionFilePath = txtTemplatePath.Text
            Dim strCN As String = g_objConnString.ConnectionString & g_objConnString.SetupExcelExtendedProperties(True, False, False)

            Me.Cursor = Cursors.WaitCursor

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on success and failure alike, so the wait cursor set above never stays on.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub lnkQAQC_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkQAQC.LinkClicked
        Try
            Me.Cursor = Cursors.WaitCursor

            'check the systemFlag 
            Call FieldExistsInAccessTableWithAction(MyProject.ProjectCurrentSelectedDB, gTDATA, "systemFlag", "")

            'check the QAFlag 
            Call FieldExistsInAccessTableWithAction(MyProject.ProjectCurrentSelectedDB, gTDATA, "QAFlag", "")

            ' The report form is created with this form as its owner and is shown modeless, so
            ' this handler returns while the report stays open.
            Dim oFrmReport As New ValiTest.frmReport(Me)
            Dim oPVObject As New ValiTest.clsPublicVariables
            With oPVObject
                .SystemUserName = g_objEpiphinyConfig.DefaultUserName
                .UserSetProjectName = MyProject.ProjectName
                .ApplicationPath = g_strApplPath
                .MyDocumentFolder = g_objEpiphinyConfig.DefaultMyDocumentFolder
                .SystemTempFolder = g_objEpiphinyConfig.DefaultTempFolder
                .ProjectFixedWorkingPath = g_objEpiphinyConfig.DefaultWorkingOnFolder
                .AiFolder = g_objAiFolder
                .OpenAsDll = True
                .OpenAsQA = True
                .SkipScanDB = False
                .ValiTestSimpleReg = EpiphinyReg.SimpleReg
                .OutsideCallerConfigurationTemplate = ""
                .LibraryParameterTemplatePath = GetParameterLibrary()
                .LibraryLocationTemplatePath = GetLocationLibrary()
                .WorkLogFolder = MyProject.DirectoryOfMetaLog
            End With
            With oFrmReport
                .CurrentWorkingOnDatabasePath = MyProject.ProjectCurrentSelectedDB
                .InputDataTableName = gTDATA
                .KeeptDataExtraFields = False 'optional for now
                'the caller needs to assume the responsibility to setup the Db type correctly.
                If MyProject.ProjectCurrentSelectedDBTypeIndex > meDatabaseType.AccessDB Then InitializeEpiDatasetByEpiProject(.SelectedDataset, MyProject)
                ' Called after the database path, table name and dataset are set on the form, and
                ' before Show, so the report starts from those values.
                .OutSideCallToInitializeAll("")
                .Show()
            End With
            ' The link is marked visited only when every step above has run without an exception.
            lnkQAQC.LinkVisited = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub StatusBar1_PanelClick(sender As Object, e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
        Try
            If e.StatusBarPanel Is stpBack Then
                ShowLastMessage()
            ElseIf e.StatusBarPanel Is stpNext Then
                ShowNextMessage()
            ElseIf e.StatusBarPanel Is stpEnd Then

            ElseIf e.StatusBarPanel Is stpMessage Then
                ' Only a double click copies the message panel; single clicks on it do nothing.
                If e.Clicks = 2 Then
                    Dim aIndex As Integer
                    Dim aMsg As String
                    aMsg = ""
                    ' Joins slots 0 to 49 in slot order, not arrival order. After a wrap the
                    ' newest lines can come first.
                    For aIndex = 0 To UBound(strAllMsgs)
                        If Len(strAllMsgs(aIndex)) > 0 Then
                            aMsg = aMsg & vbCrLf & strAllMsgs(aIndex)
                        End If
                    Next
                    Clipboard.SetDataObject(aMsg)
                End If
            ElseIf e.StatusBarPanel Is stpFront Then

            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Writes to the slot in intAllMsgCount, shows the new message at once and makes it the browse
    ''' position, so back and next start from the newest entry.
    ''' </summary>
    Public Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
        If intAllMsgCount > UBound(strAllMsgs) Then
            ' Mod binds tighter than minus, so when the count reaches 50 this gives (50 Mod 49) -
            ' 1 = 0, and writing resumes at slot 0 over the oldest message.
            intAllMsgCount = intAllMsgCount Mod UBound(strAllMsgs) - 1
        End If
        If blnIsItAError Then
            intErrMsgCount = intErrMsgCount + 1
            ' Error text gets the running error number, for example "Error (3): " for the third
            ' error since the form opened.
            strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage
        Else
            strAllMsgs(intAllMsgCount) = strGivenMessage
        End If
        stpMessage.Text = strAllMsgs(intAllMsgCount)
        ' The browse position is set before the count moves on, so it points at the slot just
        ' written.
        intMsgIndex = intAllMsgCount
        intAllMsgCount = intAllMsgCount + 1
    End Sub
    ''' <summary>
    ''' Moves one slot toward older messages and wraps from slot 0 to slot 49.
    ''' </summary>
    Private Sub ShowLastMessage()
        Dim aIndex As Integer
        aIndex = intMsgIndex
        If aIndex = 0 Then
            aIndex = UBound(strAllMsgs)
        Else
            aIndex = aIndex - 1
        End If
        ' An empty slot ends the move and leaves the display unchanged; before the first wrap,
        ' stepping back from slot 0 reaches an empty slot 49 and so does nothing.
        If strAllMsgs(aIndex) Is Nothing OrElse Len(strAllMsgs(aIndex)) = 0 Then
            Exit Sub
        End If
        stpMessage.Text = strAllMsgs(aIndex)
        intMsgIndex = aIndex
    End Sub
    ''' <summary>
    ''' Moves one slot toward newer messages and wraps from slot 49 to slot 0.
    ''' </summary>
    Private Sub ShowNextMessage()
        Dim aIndex As Integer
        aIndex = intMsgIndex
        If aIndex = UBound(strAllMsgs) Then
            aIndex = 0
        Else
            aIndex = aIndex + 1
        End If

        ' Until the buffer has wrapped, the slot after the newest message is empty, so forward
        ' browsing stops at the newest message.
        If strAllMsgs(aIndex) Is Nothing OrElse Len(strAllMsgs(aIndex)) = 0 Then
            Exit Sub
        End If
        stpMessage.Text = strAllMsgs(aIndex)
        intMsgIndex = aIndex
    End Sub
End Class
End Namespace
