' A dialog that downloads a chosen file from the web to a local path, or downloads a whole group
' of template files or databases at once. Before showing it, the caller sets
' UserSelectedDownloadItem, StatusMessage, UserURL and optionally UserPreferedLocalPath, and reads
' SuccessfullyDone after it closes. Load checks internet access, fills aPresetAllDownloads through
' InitializeAllDownloads, mirrors that list into cboSource, and preselects the entry matching the
' caller's item. OK downloads through WebClient and always closes the form, while Timer1 scrolls
' the status text as a marquee. Option Compare Text makes the "=" string tests here
' case-insensitive, and Option Strict Off allows the late-bound item member calls.
Option Compare Text
Option Strict Off
Option Explicit On 
Imports EltaTix.modSystem_EltaTix
Imports System.Data.SqlClient
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Net
Imports System.Web.HttpUtility

Public Class frmDownload

    ''' <summary>
    ''' Set to False in Load, and set to True only by the OK handler, either after a successful
    ''' single download or after any batch run.
    ''' </summary>
    Private m_blnSuccessfullyDone As Boolean
    ''' <summary>
    ''' Created non-Nothing, so Load can read its FileName and FieldDescription even when the caller
    ''' never assigned an item.
    ''' </summary>
    Private m_objPreSelectedDownloadItem As New clsDownloadItem
    Private m_strStatus As String = ""
    Private m_strURL As String = ""
    Private m_strUserPreferedLocalPath As String = ""

    ''' <summary>
    ''' Filled once in Load and read again in OK; its indexes match cboSource's, because the items
    ''' are added in the same order.
    ''' </summary>
    Dim aPresetAllDownloads As New ArrayList


    Public Property SuccessfullyDone() As Boolean
        Get
            Return m_blnSuccessfullyDone
        End Get
        Set(ByVal Value As Boolean)
            m_blnSuccessfullyDone = Value
        End Set
    End Property
    Public Property UserSelectedDownloadItem() As clsDownloadItem
        Get
            Return m_objPreSelectedDownloadItem
        End Get
        Set(ByVal Value As clsDownloadItem)
            m_objPreSelectedDownloadItem = Value
        End Set
    End Property

    Public Property StatusMessage() As String
        Get
            Return m_strStatus
        End Get
        Set(ByVal Value As String)
            m_strStatus = Value
        End Set
    End Property
    Public Property UserURL() As String
        Get
            Return m_strURL
        End Get
        Set(ByVal Value As String)
            m_strURL = Value
        End Set
    End Property
    Public Property UserPreferedLocalPath() As String
        Get
            Return m_strUserPreferedLocalPath
        End Get
        Set(ByVal Value As String)
            m_strUserPreferedLocalPath = Value
        End Set
    End Property

#Region " Form Load "
    Private Sub frmDownload_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'Timer1 control!!!!!!!!!!!!!!!
            Timer1.Interval = 80
            ' At 80 ms per tick the marquee drops about 12 characters a second; ticks only run
            ' once Load has returned, because both share the UI thread.
            Timer1.Enabled = True        ' <= Timer1.Start

            ' An empty Tag tells the first tick to capture whatever status text Load leaves behind
            ' as the marquee loop.
            StatusBar1.Tag = ""
            SuccessfullyDone = False
            Dim strErr As String = ""

            ' On failure OK is disabled, so the form can only be dismissed another way, and the
            ' error text scrolls in the status bar.
            If CheckInternetConnection(strErr) = False Then
                btnOK.Enabled = False
                sbpIcon.Icon = NotifyIcon2.Icon
                sbpText.Text = strErr
                Exit Sub
            End If

            If InitializeAllDownloads(aPresetAllDownloads, strErr) = False Then
                btnOK.Enabled = False
                sbpIcon.Icon = NotifyIcon2.Icon
                sbpText.Text = strErr
                Exit Sub
            End If


            ' OK stays enabled here, but the combo is left empty, so a click just closes the form
            ' with SuccessfullyDone still False.
            If Len(UserSelectedDownloadItem.FileName) = 0 AndAlso Len(UserSelectedDownloadItem.FieldDescription) = 0 Then   '1.2.4797.37292 Modified
                btnOK.Enabled = True   '1.2.4797.37292 Modified
                sbpIcon.Icon = NotifyIcon2.Icon   '1.2.4797.37292 Modified
                sbpText.Text = "Invalid user selection."   '1.2.4797.37292 Modified
                Exit Sub   '1.2.4797.37292 Modified
            End If

            btnOK.Enabled = True
            sbpIcon.Icon = NotifyIcon1.Icon
            sbpText.Text = StatusMessage


            Dim i As Integer
            cboSource.Items.Clear()

            '----------------------------------------------
            Dim iIndexToSelect As Integer
            iIndexToSelect = -1



            ' If several entries match the caller's item, the last one is selected; if none match,
            ' the index stays -1 and nothing is selected.
            For i = 0 To aPresetAllDownloads.Count - 1
                cboSource.Items.Add(aPresetAllDownloads(i))
                If aPresetAllDownloads(i).SameUniquePathAs(UserSelectedDownloadItem) Then
                    iIndexToSelect = i
                End If
            Next i

            cboSource.SelectedIndex = iIndexToSelect
            '----------------------------------------------


            lnkProject.Tag = UserURL
            ' The click handler reads Tag, not LinkData, so both are set to the same URL.
            lnkProject.Links(0).LinkData = UserURL

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region


#Region " Buttons "
    '--------------------------------------------------------------------------------------------------
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try

            ' Exit Sub inside Try still runs Finally, so the form closes even when nothing is
            ' selected.
            If cboSource.Items.Count = 0 OrElse cboSource.SelectedIndex = -1 Then
                Exit Sub
            End If


            Dim strPath As String
            Dim strWebPath As String
            Dim strRes As String

            Dim strHelpDir As String


            strPath = System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath) & "\" & "Templates"
            strHelpDir = System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath) & "\" & "Help"

            ' The Templates folder beside the executable is created before any download, even
            ' though the target path is then taken from the item.
            If System.IO.Directory.Exists(strPath) = False Then
                System.IO.Directory.CreateDirectory(strPath)
            End If

            Me.SuccessfullyDone = False


            Dim i As Integer

            i = cboSource.SelectedIndex

            ' Late-bound calls on the combo item, allowed by Option Strict Off.
            strWebPath = cboSource.Items(i).WebPath.ToString
            strPath = cboSource.Items(i).LocalPath.ToString

            ' A non-empty preferred path replaces the item's local path, which also keeps the
            ' batch branches below from matching.
            If Len(UserPreferedLocalPath) > 0 Then
                strPath = UserPreferedLocalPath
            End If

            strRes = ""

            '1.2.4797.37292 Modified
            If Len(strWebPath) = 0 AndAlso Len(strPath) = 0 AndAlso cboSource.Items(i).FieldDescription = "AllTemplateFiles" Then
                ' Batch mode: the selected entry is a marker with empty paths, and every template
                ' "File" row that has no description and has both paths set is downloaded in turn.
                Dim j As Integer
                For j = 0 To aPresetAllDownloads.Count - 1
                    If aPresetAllDownloads(j).FieldTableName = "Template" AndAlso aPresetAllDownloads(j).FieldName = "File" AndAlso Len(aPresetAllDownloads(j).FieldDescription) = 0 AndAlso Len(aPresetAllDownloads(j).LocalPath) > 0 AndAlso Len(aPresetAllDownloads(j).WebPath) > 0 Then
                        strWebPath = aPresetAllDownloads(j).WebPath.ToString
                        strPath = aPresetAllDownloads(j).LocalPath.ToString
                        strRes = strRes & vbCrLf & DownloadFromUrlWithMsg(strWebPath, strPath)
                    End If
                Next
                ' Each result line starts with a CRLF; if no rows match, nothing is shown, yet the
                ' run still counts as done.
                If Len(strRes) > 0 Then MessageBox.Show(strRes)
                ' Set regardless of individual failures, because DownloadFromUrlWithMsg reports
                ' errors as text rather than stopping the loop.
                Me.SuccessfullyDone = True
                Exit Sub
            End If


            If Len(strWebPath) = 0 AndAlso Len(strPath) = 0 AndAlso cboSource.Items(i).FieldDescription = "AllTemplateDBs" Then
                Dim j As Integer
                For j = 0 To aPresetAllDownloads.Count - 1
                    If aPresetAllDownloads(j).FieldTableName = "Template" AndAlso aPresetAllDownloads(j).FieldName = "Database" AndAlso Len(aPresetAllDownloads(j).FieldDescription) = 0 AndAlso Len(aPresetAllDownloads(j).LocalPath) > 0 AndAlso Len(aPresetAllDownloads(j).WebPath) > 0 Then
                        strWebPath = aPresetAllDownloads(j).WebPath.ToString
                        strPath = aPresetAllDownloads(j).LocalPath.ToString
                        strRes = strRes & vbCrLf & DownloadFromUrlWithMsg(strWebPath, strPath)
                    End If
                Next
                If Len(strRes) > 0 Then MessageBox.Show(strRes)
                Me.SuccessfullyDone = True
                Exit Sub
            End If


            ' The single-item path succeeds only when DownloadFile finishes without throwing.
            If DownloadFromUrl(strWebPath, strPath) Then
                SuccessfullyDone = True
            End If


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Every exit path of OK ends here, so the dialog never stays open after OK.
            Me.Close()
        End Try
    End Sub

#End Region


    Private Sub lnkProject_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkProject.LinkClicked
        Try
            lnkProject.Links(0).Visited = True

            Dim strLink As String
            strLink = lnkProject.Tag.ToString
            If strLink.StartsWith("http:") Or strLink.StartsWith("www") Then
                System.Diagnostics.Process.Start(strLink)
            Else
                MsgBox(strLink)
            End If


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


#Region "Timer"

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            With sbpText
                If CStr(StatusBar1.Tag) = "" Then
                    '-------Add a space in front of first
                    StatusBar1.Tag = Space(sbpText.Text.Length / 2) & sbpText.Text
                    ' Pads by half the length; for example, "Ready" (5 characters) gives 5/2 =
                    ' 2.5, which rounds to 2 when converted, giving "  Ready".
                    sbpText.Text = StatusBar1.Tag
                End If
                ' Each tick drops the first character ("  Ready", " Ready", "Ready", "eady", and
                ' so on); once the text is empty, it restarts from Tag, so the cycle here is 8
                ' ticks.
                If Len(sbpText.Text) <> 0 Then
                    sbpText.Text = Mid(sbpText.Text, 2) '2 from left
                Else
                    sbpText.Text = StatusBar1.Tag
                End If
            End With

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' DownloadFile replaces any existing file at the path; errors are shown to the user and
    ''' reported only as False.
    ''' </summary>
    Private Function DownloadFromUrl(ByVal strGivenURL As String, ByVal strGivenPath As String) As Boolean
        Try
            Using myWebClient As New WebClient()
                myWebClient.DownloadFile(strGivenURL, strGivenPath)
            End Using
            Return True
        Catch ex As Exception
            MessageBox.Show("Could not download the file." & vbCrLf & Err.Description, "System Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)  '1.2.4797.37292 Modified
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns a message line in both outcomes so that a batch loop can keep going; the caller
    ''' cannot tell success from failure by the return type.
    ''' </summary>
    Private Function DownloadFromUrlWithMsg(ByVal strGivenURL As String, ByVal strGivenPath As String) As String   '1.2.4797.37292 Modified
        Try
            Using myWebClient As New WebClient()
                myWebClient.DownloadFile(strGivenURL, strGivenPath)
            End Using
            Return "File downloaded: " & strGivenPath
        Catch ex As Exception
            MessageBox.Show("Could not download the file." & vbCrLf & Err.Description, "System Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Err.Description

        End Try
    End Function


    Private Function CheckInternetConnection(ByRef strReturnErr As String) As Boolean
        Try
            Dim uri As New System.Uri(g_strInternetCheckUrl)
            Dim req As System.Net.WebRequest = System.Net.WebRequest.Create(uri)
            ' Any response counts as connected; GetResponse throws on failure or on an HTTP error
            ' status, which lands in Catch.
            Dim resp As System.Net.WebResponse = req.GetResponse()

            ' Closing releases the connection; the response body is never read.
            resp.Close()
            resp = Nothing

            strReturnErr = ""
            Return True
        Catch ex As Exception
            MessageBox.Show("Internet access is not available." & vbCrLf & Err.Description, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            strReturnErr = Err.Description
            Return False
        End Try
    End Function


End Class
