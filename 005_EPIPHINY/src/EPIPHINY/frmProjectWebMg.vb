' Drives a two-pane file exchange form that lists a local working folder on one side and a remote
' FTP folder on the other, and lets the user create, rename, delete, upload and download entries
' on whichever pane last had focus. All remote work goes through one clsFTP instance built by
' FTP_LOGIN from the account text boxes. FTP_connect logs in again, fetches the listing for the
' remote path and parses each listing line into the web list view, while RefreshLocalFile rebuilds
' the local list from the folder shown in lblLocalPath. Buttons read blnFocusOnLocal to pick a
' pane and blnConnected, set by a successful login and cleared by disconnect, to decide whether
' remote calls are tried. FTP_LOGIN has to run before remote actions because they use objMyFTP as
' it stands, and after most changes the affected pane is reloaded so the list matches the disk or
' server.
Option Explicit On 

Imports System.IO
Imports System.Data
Imports System.Text.RegularExpressions

Namespace EPIPHINY
'-This module contains all the codes to processing a template
'Exchanging with a remote server FTP site


Public Class frmProjectWebMg
    Inherits SYS_frmWebExcge

#Region "Common Declaration"
    '-FTP control
    Public blnConnected As Boolean = False
    ''' <summary>
    ''' Chooses the pane that Change Dir, New Dir, Delete, Rename, Up and Down act on; true means
    ''' the local list, false the remote list. It is set by mouse-down and selection changes on the
    ''' two list views.
    ''' </summary>
    Public blnFocusOnLocal As Boolean = True
    ''' <summary>
    ''' Replaced on every FTP_LOGIN call; stays Nothing until the first one, so remote calls made
    ''' before that throw and are reported by the surrounding Catch where one exists.
    ''' </summary>
    Dim objMyFTP As clsFTP
    Private Const FTP_PORTNUMBER As Integer = 21
#End Region

    '-Contstructor section
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "FTP struc"
    '-User defined variables
    Structure RemoteFile
        ''' <summary>
        ''' One parsed remote listing entry; fSize is filled only for files, and directories keep
        ''' the default 0.
        ''' </summary>
        Dim fName As String
        Dim fSize As Long
        Dim fTime As Date
    End Structure
#End Region

#Region "Form Management Methods"
    '-Assign connection module here

    '----------------------------
    Private Sub frmProjectWebMg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Pre-fills the account fields so Connect works without typing, then shows the configured
        ' working folder and lists it.
        txtUrl.Text = "ftp.example"
        txtRemotePath.Text = "/bin/ftpuser/"
        txtUser.Text = "ftpuser"
        txtPass.Text = "<password>"
        lblLocalPath.Text = g_objEpiphinyConfig.DefaultWorkingOnFolder
        lblWebPath.Text = txtRemotePath.Text
        RefreshLocalFile("")

    End Sub

    ''' <summary>
    ''' Keeps the displayed remote path in step with the text box, including when btnChangeDir
    ''' appends a sub path.
    ''' </summary>
    Private Sub txtRemotePath_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRemotePath.TextChanged
        lblWebPath.Text = txtRemotePath.Text
    End Sub


    ''' <summary>
    ''' Clearing the other list's selection keeps at most one pane selected, so the buttons never
    ''' see a selection on the pane they are not acting on.
    ''' </summary>
    Private Sub lvwLocal_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwLocal.MouseDown
        blnFocusOnLocal = True
        If lvwWeb.SelectedIndices.Count <> 0 Then
            lvwWeb.SelectedItems.Clear()
        End If
    End Sub
    Private Sub lvwWeb_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwWeb.MouseDown
        blnFocusOnLocal = False
        If lvwLocal.SelectedIndices.Count <> 0 Then
            lvwLocal.SelectedItems.Clear()
        End If
    End Sub
    ''' <summary>
    ''' Keyboard selection also moves the focus flag, not only mouse clicks.
    ''' </summary>
    Private Sub lvwLocal_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwLocal.SelectedIndexChanged
        blnFocusOnLocal = True
    End Sub

    Private Sub lvwWeb_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwWeb.SelectedIndexChanged
        blnFocusOnLocal = False
    End Sub

    ''' <summary>
    ''' Acts on the local pane through a folder dialog, or on the remote pane by descending into a
    ''' typed sub path.
    ''' </summary>
    Private Sub btnChangeDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeDir.Click
        Dim strStartPath As String

        StatusBar1.Text = "Find the local/remote folder."
        If blnFocusOnLocal Then
            ' The dialog result is not checked, so Cancel leaves SelectedPath at this preset
            ' folder and that folder becomes the local path.
            FolderBrowserDialog1.SelectedPath = g_objEpiphinyConfig.DefaultWorkingOnFolder
            FolderBrowserDialog1.ShowDialog()
            strStartPath = FolderBrowserDialog1.SelectedPath
            lblLocalPath.Text = strStartPath
            RefreshLocalFile("")
        Else
            Dim strRemotePathInput As String
            strRemotePathInput = InputBox("Enter a valid remote path relative to your remote url", _
            "Change Remote Path", "")
            If Len(strRemotePathInput) = 0 Then Return

            If blnConnected = False Then
                ' Logs in first when needed so the FTP_connect below has a client to list with.
                FTP_LOGIN("")
            End If

            ' Normalises the input to a relative path with one trailing slash and appends it.
            ' Example: current "/bin/ftpuser/" and input "/docs" becomes "docs/", giving
            ' "/bin/ftpuser/docs/". Only one leading slash is removed.
            If Mid(strRemotePathInput, 1, 1) = "/" Then strRemotePathInput = Mid(strRemotePathInput, 2)
            If Not strRemotePathInput.EndsWith("/") Then strRemotePathInput = strRemotePathInput & "/"
            txtRemotePath.Text = txtRemotePath.Text & strRemotePathInput
            lblWebPath.Text = txtRemotePath.Text
            ' Lists the new path; clsFTP keeps the path it was built with, and only GetFileList
            ' receives the new one.
            FTP_connect("")
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click

        ' Closes the session only when both this form and the client report an open connection.
        If blnConnected AndAlso objMyFTP.flag_bool Then
            objMyFTP.CloseConnection()
        End If
        StatusBar1.Text = "Game over."

        Select Case chkSaveAccount.Checked
            Case False
            Case True
        End Select
        Me.Close()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Dim strStartPath As String = lblLocalPath.Text
        If Len(strStartPath) = 0 Then Exit Sub
        RefreshLocalFile("")
        strStartPath = lblWebPath.Text
        If Len(strStartPath) = 0 Then Exit Sub
        If blnConnected Then
            FTP_connect("")
        End If
    End Sub

    Private Sub btnConnect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnConnect.Click
        Dim strButtonTitle As String = btnConnect.Text
        ' The button caption is the connection state: FTP_LOGIN sets it to Disconnect on success
        ' and FTP_disconnect sets it back.
        Select Case strButtonTitle
            Case "Connect"
                FTP_LOGIN("")
                ' Runs even if login failed; with no client built yet the call throws inside
                ' FTP_connect and the error is written to rtfStatus.
                FTP_connect("")
            Case "Disconnect"
                FTP_disconnect()
        End Select
    End Sub

    Private Sub btnNewDir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNewDir.Click

        Dim strNewDirInput, strCurrentDir As String
        strNewDirInput = InputBox("Enter a valid path relative to your current path:", _
        "Create sub directory", "")
        If Len(strNewDirInput) = 0 Then Exit Sub
        ' Only the first three characters are checked: ".x" or "a/b" is refused, while "abcd.txt"
        ' passes.
        If (InStr(Mid(strNewDirInput, 1, 3), ".", CompareMethod.Text) <> 0) Or _
            (InStr(Mid(strNewDirInput, 1, 3), "\", CompareMethod.Text) <> 0) Or _
            (InStr(Mid(strNewDirInput, 1, 3), "/", CompareMethod.Text) <> 0) Then
            MessageBox.Show("The directory name input is invalid", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If blnFocusOnLocal Then
            ' CreateDirectory also creates any missing intermediate folders named in the input.
            strCurrentDir = lblLocalPath.Text & "\" & strNewDirInput
            Try
                If Directory.Exists(strCurrentDir) Then
                    MsgBox("That path exists already.")
                    Return
                Else
                    Directory.CreateDirectory(strCurrentDir)
                    RefreshLocalFile("")
                End If
            Catch ex As Exception
                MsgBox("The process (Create local directory) failed.")
                Return
            End Try
            rtfStatus.Text = rtfStatus.Text & "Created new sub " & strNewDirInput & "." & vbCrLf
        Else
            If objMyFTP Is Nothing Then
                MsgBox("Get connected first.")
                Exit Sub
            End If
            ' The remote name is passed as typed, relative to the client's current remote path;
            ' the listing is reloaded whatever the outcome.
            If objMyFTP.CreateDirectory(strNewDirInput) Then
                rtfStatus.Text = rtfStatus.Text & "Created new sub " & strNewDirInput & "." & vbCrLf
            Else
                rtfStatus.Text = rtfStatus.Text & "Created new sub " & strNewDirInput & " failed." & vbCrLf
            End If
            FTP_connect("")
        End If

    End Sub

    Private Sub btnDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDown.Click
        If blnFocusOnLocal Then
            MsgBox("Select the file you want to download first.")
            Exit Sub
        End If
        If lvwWeb.SelectedIndices.Count = 0 Then Exit Sub
        ' Column 1 holds "<DIR>" for folders, including the "." and ".." rows, so only files can
        ' be downloaded.
        If lvwWeb.SelectedItems(0).SubItems(1).Text = "<DIR>" Then
            MsgBox("Please download one file per time.")
            Exit Sub
        End If
        Dim strFileName As String = lvwWeb.SelectedItems(0).Text
        Dim strLocalFileName As String = lblLocalPath.Text & "\" & strFileName

        If Len(strFileName) = 0 Then Exit Sub
        Try
            ' The download proceeds only when the resolved target lies under the local folder; a
            ' name that resolves elsewhere gets the same message as a failed transfer.
            Dim strLocalBase As String = Path.GetFullPath(lblLocalPath.Text & "\")
            If Not Path.GetFullPath(strLocalFileName).StartsWith(strLocalBase, StringComparison.OrdinalIgnoreCase) Then
                MsgBox("Could not downalod file " & strFileName & " from the FTP site.")
                Exit Sub
            End If
            objMyFTP.DownloadFile(strFileName, strLocalFileName)
            RefreshLocalFile("")
        Catch ex As Exception
            MsgBox("Could not downalod file " & strFileName & " from the FTP site.")
        End Try
    End Sub

    Private Sub btnUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Dim strFileName As String
        ' Upload needs the local pane active and a successful login.
        If blnFocusOnLocal = False Or blnConnected = False Then
            MsgBox("Select the file you want to upload and get connected first.")
            Exit Sub
        End If
        If lvwLocal.SelectedIndices.Count = 0 Then Exit Sub
        If lvwLocal.SelectedItems(0).SubItems(1).Text = "<DIR>" Then
            MsgBox("Please upload one file per time.")
            Exit Sub
        End If
        ' The full local path is handed to UploadFile; the remote listing is reloaded after it
        ' returns.
        strFileName = lblLocalPath.Text & "\" & lvwLocal.SelectedItems(0).Text
        If Len(strFileName) <= 3 Then Exit Sub

        Try
            objMyFTP.UploadFile(strFileName)
            FTP_connect("")
        Catch ex As Exception
            MsgBox("Could not upload file " & strFileName & " to the FTP site.")
        End Try
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim strDelName As String
        ' Deletes the selected entry on the active pane, then reloads that pane whether or not the
        ' delete worked.
        Select Case blnFocusOnLocal
            Case False
                If lvwWeb.SelectedIndices.Count = 0 Then Exit Sub
                strDelName = lvwWeb.SelectedItems(0).Text
                DeleteRemote(strDelName)
                FTP_connect("")
            Case True
                If lvwLocal.SelectedIndices.Count = 0 Then Exit Sub
                strDelName = lblLocalPath.Text & "\" & lvwLocal.SelectedItems(0).Text
                DeleteLocal(strDelName)
                RefreshLocalFile("")
        End Select

    End Sub

    Private Sub btnRename_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRename.Click

        'V1.2
        Dim strOldName As String
        Dim strNewName As String
        Dim strInput As String
        Dim strMsg As String
        Dim strTitle As String

        Select Case blnFocusOnLocal
            Case False 'On remote path
                If lvwWeb.SelectedIndices.Count = 0 Then Exit Sub
                strOldName = lvwWeb.SelectedItems(0).Text
                ' The "." and ".." rows added by FTP_connect cannot be renamed.
                If strOldName = ".." Or strOldName = "." Then Exit Sub

                strMsg = "Please enter a valid path/file name for " & strOldName
                strTitle = "Rename remote sub directory or file"
                strInput = strOldName
                strNewName = InputBox(strMsg, strTitle, strInput)
                If Len(strNewName) = 0 Then Exit Sub

                ' Both names are relative to the remote path; the listing is reloaded only when
                ' the rename reports success.
                If objMyFTP.RenameFile(strOldName, strNewName) Then
                    rtfStatus.Text = rtfStatus.Text & "File/Directory " & strOldName & _
                    " renamed as " & strNewName & "." & vbCrLf
                    FTP_connect("")
                Else
                    rtfStatus.Text = rtfStatus.Text & "File/Directory " & strOldName & _
                    " can not be renamed." & vbCrLf
                End If
            Case True
                If lvwLocal.SelectedIndices.Count = 0 Then Exit Sub
                strOldName = lvwLocal.SelectedItems(0).Text
                If strOldName = ".." Or strOldName = "." Then Exit Sub

                strMsg = "Please enter a valid path/file name for " & strOldName
                strTitle = "Rename sub directory or file"
                strInput = strOldName
                strNewName = InputBox(strMsg, strTitle, strInput)
                If Len(strNewName) = 0 Then Exit Sub

                ' The names are joined to the local folder only after the prompt, so the prompt
                ' shows the bare name.
                strOldName = lblLocalPath.Text & "\" & lvwLocal.SelectedItems(0).Text
                strNewName = lblLocalPath.Text & "\" & strNewName
                ' The "<DIR>" marker decides between Directory.Move and File.Move; in both cases
                ' an existing target stops the rename before any move.
                If lvwLocal.SelectedItems(0).SubItems(1).Text = "<DIR>" Then 'Directory
                    Try
                        If Not Directory.Exists(strNewName) Then
                            Directory.Move(strOldName, strNewName)
                            RefreshLocalFile("")
                        Else
                            MsgBox("Target file alreday exist, choose another name.")
                        End If
                    Catch ex As Exception
                        MsgBox("The directory renaming process failed.")
                    End Try
                Else 'File
                    Try
                        If Not File.Exists(strNewName) Then
                            File.Move(strOldName, strNewName)
                            RefreshLocalFile("")
                        Else
                            MsgBox("Target file alreday exist, choose another name.")
                        End If
                    Catch ex As Exception
                        MsgBox("The file renaming process failed.")
                    End Try
                End If
        End Select
    End Sub
#End Region

#Region "Local Project File Showing"
    ''' <summary>
    ''' Rebuilds the local list with folders first, then files, each with size column and last write
    ''' time. The argument is appended to lblLocalPath, and every caller here passes an empty
    ''' string. Errors from the Directory calls are not caught here.
    ''' </summary>
    Private Sub RefreshLocalFile(ByVal strStartPathInput As String)
        Dim liAdded As ListViewItem
        Dim intIndex As Integer
        Dim strStartPath As String
        Dim colFiles As String()
        Dim colDirs As String()
        Dim objDirInfo As DirectoryInfo
        Dim objFileInfo As FileInfo

        lvwLocal.Items.Clear()
        strStartPath = lblLocalPath.Text & strStartPathInput
        If Len(strStartPath) = 0 Then
            MsgBox("System parameter error. strStartPath is missing")
            Exit Sub
        End If

        Me.Text = "EPIPHINY Dataset Template Management"
        StatusBar1.Text = "Exchange data or dataset template with your FTP server."

        'Project type
        cboContents.SelectedIndex = 1
        ' Index 1 is forced and the box locked on every refresh, so the content type cannot be
        ' changed from this form.
        cboContents.Enabled = False 'It only handles template

        StatusBar1.Text = "Refresh local path."
        colFiles = Directory.GetFiles(strStartPath)
        'Directories 
        colDirs = Directory.GetDirectories(strStartPath)
        ' Folders get "<DIR>" in the size column; the other handlers test that text to tell
        ' folders from files.
        For intIndex = 0 To colDirs.Length - 1
            objDirInfo = New DirectoryInfo(colDirs(intIndex))
            liAdded = lvwLocal.Items.Add(objDirInfo.Name)
            liAdded.SubItems.Add("<DIR>")
            liAdded.SubItems.Add(objDirInfo.LastWriteTime)
        Next

        'Files
        For intIndex = 0 To colFiles.Length - 1
            objFileInfo = New FileInfo(colFiles(intIndex))
            liAdded = lvwLocal.Items.Add(objFileInfo.Name)
            ' Sizes round up to whole kilobytes: 1500 bytes gives 2 KB, 1024 gives 1 KB and an
            ' empty file 0 KB.
            liAdded.SubItems.Add(Math.Ceiling(objFileInfo.Length / 1024) & _
                                                    " KB")
            liAdded.SubItems.Add(objFileInfo.LastWriteTime)
        Next intIndex
    End Sub

#End Region

#Region "FTP Module"
    '============
    ' Login FTP
    '==========
    Private Sub FTP_LOGIN(ByVal strStartRPath As String)
        ' Builds a new FTP client from the four account fields and the fixed port, and logs in.
        ' All four fields must be non-empty; otherwise blnConnected is cleared and nothing is
        ' built.
        Dim strUserPassword As String
        Dim strUrlInput As String
        Dim strUserName As String
        Dim strStartPath As String

        If Len(txtUrl.Text) = 0 Or Len(txtUser.Text) = 0 Or _
                Len(txtPass.Text) = 0 Or Len(txtRemotePath.Text) = 0 Then
            blnConnected = False
            MsgBox("Invalid user account input.")
            Exit Sub
        End If

        strUserPassword = txtPass.Text
        strUrlInput = txtUrl.Text
        strUserName = txtUser.Text
        strStartPath = txtRemotePath.Text & strStartRPath
        Try
            ' The client is replaced before login is tried, so a failed login still leaves the new
            ' client in objMyFTP with the form still showing Connect.
            objMyFTP = New clsFTP(strUrlInput, strStartPath, _
                            strUserName, strUserPassword, FTP_PORTNUMBER)
            If objMyFTP.ExcuteLogin() Then
                rtfStatus.Text = "FTP log in successfully." & vbCrLf
                blnConnected = True
                btnConnect.Text = "Disconnect"
                'Dis enable the input box
                txtRemotePath.Enabled = False
                txtUser.Enabled = False
                txtUrl.Enabled = False
                txtPass.Enabled = False
            End If
        Catch ex As Exception
            rtfStatus.Text = rtfStatus.Text & "Specific Error= " & ex.Message & vbCrLf
        End Try
    End Sub

    ''' <summary>
    ''' Lists the remote path in the web pane by parsing each text line of the server's listing. A
    ''' line is read as a date and time, then either a byte count or "&lt;DIR&gt;", then the name.
    ''' Any line that does not fit throws, and the error stops the rest of the listing and goes to
    ''' rtfStatus.
    ''' </summary>
    Private Sub FTP_connect(ByVal strStartRPath As String)
        Dim strStartPath As String
        Dim intI As Integer
        Dim liAdded As ListViewItem
        Dim strExtFName As String
        Dim strExtSize As String
        Dim strExtTime As String
        Dim matches2 As MatchCollection
        Dim matches3 As MatchCollection
        Dim matches4 As MatchCollection
        Dim rgStripFileSize As Regex
        Dim rgStripIsDir As Regex
        Dim rgStripDate As Regex

        strStartPath = txtRemotePath.Text & strStartRPath
        ' Size is the first run of digits with whitespace on both sides; date is d-m-yy style
        ' digits, a time and two capital letters, such as "01-15-08  10:30AM".
        rgStripFileSize = New Regex("(\s(\d+)\s)")
        rgStripIsDir = New Regex("(<DIR>\s*)")
        rgStripDate = New Regex("(\s*\d{1,2}(\-)\d{1,2}(\-)(\d{2})\s+\d{2}(\:)\d{2}[A-Z][A-Z])")

        Try
            ' Login is repeated on every refresh; when it returns false the pane keeps its
            ' previous items.
            If objMyFTP.ExcuteLogin() Then

                lvwWeb.Items.Clear()
                Dim arrFileList() As String = objMyFTP.GetFileList(strStartPath)
                ' A VB upper bound of Length gives one more slot than there are lines; the extra
                ' slot stays empty.
                Dim proF() As RemoteFile = New RemoteFile(arrFileList.Length) {}

                ' "." and ".." are always listed first with empty times, so the remote pane is
                ' never empty after a successful login.
                liAdded = lvwWeb.Items.Add(".")
                liAdded.SubItems.Add("<DIR>")
                liAdded.SubItems.Add("")

                liAdded = lvwWeb.Items.Add("..")
                liAdded.SubItems.Add("<DIR>")
                liAdded.SubItems.Add("")

                For intI = 0 To arrFileList.Length - 1
                    proF(intI).fName = arrFileList(intI)
                    If Len(proF(intI).fName) = 0 Then Continue For

                    ' Lines without "<DIR>" are treated as files; the test ignores case.
                    If InStr(proF(intI).fName, "<DIR>", CompareMethod.Text) = 0 Then

                        matches2 = rgStripFileSize.Matches(proF(intI).fName) 'Matched group values
                        strExtSize = matches2(0).ToString
                        matches4 = rgStripDate.Matches(proF(intI).fName)
                        strExtTime = matches4(0).ToString
                        ' The name starts right after the size match, and the length stops one
                        ' character short of the line end. Example: "01-15-08  10:30AM  1234
                        ' a.txt" with trailing CR matches " 1234 " and yields "a.txt".
                        strExtFName = Mid(proF(intI).fName, InStr(proF(intI).fName, strExtSize, _
                            CompareMethod.Text) + Len(strExtSize), Len(proF(intI).fName) - _
                            (InStr(proF(intI).fName, strExtSize, CompareMethod.Text) + Len(strExtSize)))
                        proF(intI).fName = strExtFName
                        ' CLng ignores the spaces around the match; the KB column rounds up as in
                        ' RefreshLocalFile, so 1234 bytes shows 2 KB.
                        proF(intI).fSize = CLng(strExtSize)
                        proF(intI).fTime = CDate(strExtTime)
                        liAdded = lvwWeb.Items.Add(proF(intI).fName)
                        liAdded.SubItems.Add(Math.Ceiling(CLng(strExtSize) / 1024) & " KB")
                        liAdded.SubItems.Add(strExtTime)
                    Else

                        ' For folders the "<DIR>" marker plus the spaces after it plays the part
                        ' of the size match, and the name is cut after it the same way.
                        matches3 = rgStripIsDir.Matches(proF(intI).fName) 'Matched group values
                        strExtSize = matches3(0).ToString
                        matches4 = rgStripDate.Matches(proF(intI).fName)
                        strExtTime = matches4(0).ToString

                        strExtFName = Mid(proF(intI).fName, InStr(proF(intI).fName, strExtSize, _
                                                CompareMethod.Text) + Len(strExtSize), Len(proF(intI).fName) - _
                                                (InStr(proF(intI).fName, strExtSize, CompareMethod.Text) + _
                                                            Len(strExtSize)))
                        proF(intI).fName = strExtFName
                        proF(intI).fTime = CDate(strExtTime)
                        liAdded = lvwWeb.Items.Add(proF(intI).fName)
                        liAdded.SubItems.Add("<DIR>")
                        liAdded.SubItems.Add(strExtTime)
                    End If
                Next intI
            End If
        Catch ex As Exception
            rtfStatus.Text = rtfStatus.Text & "Specific Error= " & ex.Message & vbCrLf
        End Try

    End Sub


    Private Sub FTP_disconnect()
        ' Only acts when the client reports an open connection; then it clears the remote pane,
        ' resets the caption and unlocks the account fields.
        If objMyFTP.flag_bool = True Then
            Try
                objMyFTP.CloseConnection()
                rtfStatus.Text = rtfStatus.Text & vbCrLf & "FTP connection closed." & vbCrLf
                lvwWeb.Items.Clear()
                blnConnected = False
                btnConnect.Text = "Connect"
                'Enable the input box
                txtRemotePath.Enabled = True
                txtUser.Enabled = True
                txtUrl.Enabled = True
                txtPass.Enabled = True
            Catch ex As Exception
                rtfStatus.Text = rtfStatus.Text & "Specific Error= " & ex.Message & vbCrLf
            End Try
        End If
    End Sub

    Private Sub DeleteLocal(ByVal strDelName As String)
        Try
            ' Reads the marker from the current local selection, not from the path, so it relies
            ' on the caller having just built the path from that selection. Directory.Delete here
            ' does not recurse, so a non-empty folder throws and the message is shown.
            If lvwLocal.SelectedItems(0).SubItems(1).Text = "<DIR>" Then 'Directory
                Directory.Delete(strDelName)
            Else 'File
                File.Delete(strDelName)
            End If
        Catch ex As Exception
            MsgBox("Could not delete " & strDelName & ". Err:" & Err.Description)
        End Try
    End Sub

    Private Sub DeleteRemote(ByVal strDelName As String)

        ' Like DeleteLocal, the folder or file choice comes from the selected remote row, and the
        ' name is passed relative to the remote path; the listing reloads only on success.
        If lvwWeb.SelectedItems(0).SubItems(1).Text = "<DIR>" Then               'Directory
            If objMyFTP.RemoveDirectory(strDelName) Then
                FTP_connect("")
                rtfStatus.Text = rtfStatus.Text & "Directory " & strDelName & _
                " deleted." & vbCrLf
            Else
                rtfStatus.Text = rtfStatus.Text & "Directory " & strDelName & _
                " can not be deleted." & vbCrLf
            End If
        Else                                                     'File
            If objMyFTP.DeleteFile(strDelName) Then
                FTP_connect("")
                rtfStatus.Text = rtfStatus.Text & "File " & strDelName & _
                " deleted." & vbCrLf
            Else
                rtfStatus.Text = rtfStatus.Text & "File " & strDelName & _
                " can not be deleted." & vbCrLf
            End If
        End If

    End Sub

#End Region

End Class
End Namespace
