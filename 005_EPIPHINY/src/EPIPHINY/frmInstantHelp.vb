Namespace EPIPHINY
Public Class frmInstantHelp

#Region "Property"

    Private m_stauts As clsWindowsStatus.WindowsStatus
    ''' <summary>
    ''' provides Windows status functions
    ''' </summary>
    Public Property MyStatus() As clsWindowsStatus.WindowsStatus
        Get
            Return m_stauts
        End Get
        Set(ByVal value As clsWindowsStatus.WindowsStatus)
            m_stauts = value
        End Set
    End Property
    Private m_strAllMsg As String()
    ''' <summary>
    ''' full list of Instant Help messages
    ''' </summary>
    Public Property AllMessages() As String()
        Get
            Return m_strAllMsg
        End Get
        Set(ByVal value As String())
            m_strAllMsg = value
        End Set
    End Property


#End Region

#Region "Form Events"

    Private Sub frmInstantHelp_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Closing only hides the form, so this instance and its messages survive for the next
            ' showing. The setting is saved on every close attempt.
            g_objEpiphinyConfig.HideInstantHelp = Not chkShow.Checked
            WriteEpiphinyConfigurationTemplateFile()                                                                    'save Config file
            ' If the save throws, the catch skips this line and the form really closes.
            e.Cancel = True                                                                                             'prevent from closing
            Me.Hide()
        Catch ex As Exception
            'do nothing on error
        End Try
    End Sub

    Private Sub frmInstantHelp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim intX As Integer 'actual screen width
        Dim intY As Integer 'actual screen height

        Try
            intX = Screen.PrimaryScreen.Bounds.Size.Width                                                               'get actual screen width
            intY = Screen.PrimaryScreen.Bounds.Size.Height                                                              'get actual screen height
            ' The left edge sits 518 pixels left of the primary screen's right edge, 2 pixels from
            ' the top. A 1920 pixel wide screen gives x = 1402.
            Me.Location = New Drawing.Point(intX - 518, 2)                                                              'set location of the window
            ' The box shows the opposite of the saved hide flag.
            chkShow.Checked = Not g_objEpiphinyConfig.HideInstantHelp                                                     'get last stauts
        Catch ex As Exception
            'do nothing on error
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Hide()
    End Sub

#End Region

#Region "Message Board"

    ''' <summary>
    ''' display Message Board
    ''' </summary>
    Public Sub ShowMessageBoard()
        Dim i As Integer
        Dim intCount As Integer

        ' An empty array leaves the board unchanged.
        If AllMessages.Length = 0 Then Exit Sub

        rtfMsg.Text = ""
        Try
            ' Index 0 is the Message tab, since it is added first to the tab control.
            If TabControl1.SelectedTab.Name = tabHelp.Name Then
                TabControl1.SelectedIndex = 0
            End If
            intCount = 1
            ' Nothing and empty entries are skipped and take no number. {"a", Nothing, "", "b"}
            ' gives "1: a" and "2: b". Each entry starts with a line break, so the text begins
            ' with an empty line.
            For i = 0 To AllMessages.Length - 1
                If AllMessages(i) Is Nothing Then
                Else
                    If Len(AllMessages(i)) Then
                        rtfMsg.Text = rtfMsg.Text & vbCrLf & intCount & ": " & AllMessages(i)
                        intCount += 1
                    End If
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' insert a clickable gien file path with display name into Message Board
    ''' </summary>
    ''' <param name="strGivenFilePath">given file path</param>
    Public Sub InsertClickableFilePath(ByVal strGivenFilePath As String)
        Dim strFileName As String
        Dim strExt As String
        Dim strPath As String
        Try
            strFileName = System.IO.Path.GetFileNameWithoutExtension(strGivenFilePath).Replace(" ", "_")                'remove extension
            strExt = System.IO.Path.GetExtension(strGivenFilePath)                                                      'get extension
            strPath = System.IO.Path.GetDirectoryName(strGivenFilePath).Replace("\", "\\").Replace(" ", "_") + "\\"     'get path
            strGivenFilePath = System.IO.Path.GetFileNameWithoutExtension(strGivenFilePath).Replace(" ", "_")           'get the file name only
            rtfMsg.SelectedRtf = "{\rtf1\ansi \v file://" & strPath & strGivenFilePath & "|\v0 " & strFileName & "\v |" & strExt & " \v0 }" 'insert url
        Catch ex As Exception
            'do nothing
        End Try
    End Sub

    ''' <summary>
    ''' insert a given real URL with display name into the Message Board
    ''' </summary>
    ''' <param name="strGivenRealURL">given real URL</param>
    ''' <param name="strGivenDisplayName">given display name</param>
    ''' <remarks>Does not work with strings containing blank spaces.</remarks>
    Public Sub InsertClickableURL(ByVal strGivenRealURL As String, ByVal strGivenDisplayName As String)
        Dim strExt As String
        Try
            strExt = "TEST"
            rtfMsg.SelectedRtf = "{\rtf1\ansi \v http://" & strGivenRealURL & "|\v0 " & strGivenDisplayName & "\v |" & strExt & " \v0 }" 'insert URL
        Catch ex As Exception
            'do nothing
        End Try
    End Sub

    ''' <summary>
    ''' clear the message board
    ''' </summary>
    Public Sub ClearMessageBoard()
        Try
            If TabControl1.SelectedTab.Name = tabHelp.Name Then
                TabControl1.SelectedIndex = 0
            End If
            rtfMsg.Text = ""
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' link click event
    ''' </summary>
    Private Sub rtfMsg_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles rtfMsg.LinkClicked
        Try
            Dim strTemp1 As String = ""
            Dim strTemp2 As String = ""
            Dim i1 As Integer = 0
            Dim i2 As Integer = 0

            If e.LinkText.ToLower.StartsWith("file://") Then                                                             'file path
                strTemp1 = e.LinkText.Replace("file://", "").Replace("_", " ")                                          'remove leading "file://"
                i1 = strTemp1.IndexOf("|"c)                                                                             'find first vertical bar"|"
                i2 = strTemp1.IndexOf("|"c, i1 + 1)                                                                     'find second vertical bar "|"
                ' Without two bars, Substring or Replace throws and the click is ignored.
                strTemp1 = strTemp1.Replace(strTemp1.Substring(i1, i2 - i1 + 1), "")                                    'remove string between two vertical bars"|"
                Process.Start(strTemp1)                                                                                 'start file
            ElseIf e.LinkText.ToLower.StartsWith("http://") Then                                                        'real URL
                strTemp2 = e.LinkText.Replace("http://", "").Replace("_", " ")                                          'remove leading "http://"
                i1 = strTemp2.IndexOf("|"c)                                                                             'find first vertical bar"|"
                i2 = strTemp2.IndexOf("|"c, i1 + 1)                                                                     'find second vertical bar "|"
                strTemp2 = strTemp2.Replace(strTemp2.Substring(i1, i2 - i1 + 1), "")                                    'remove string between two vertical bars"|"
                Process.Start(strTemp2)                                                                                 'open URL
            End If
        Catch ex As Exception
            'do nothing
        End Try
    End Sub

#End Region

#Region "Browser"

    ''' <summary>
    ''' display a html at browser
    ''' </summary>
    Public Sub DisplayHtml(ByVal strURL As String)
        Try
            WebBrowser1.Navigate("about:blank")
            If WebBrowser1.Document IsNot Nothing Then
                WebBrowser1.Document.Write(String.Empty)
            End If
            ' The argument is rendered as HTML markup, not navigated to as an address.
            WebBrowser1.DocumentText = strURL
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
End Namespace
