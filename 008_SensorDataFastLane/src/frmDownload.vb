Option Compare Text
Public Class frmDownload

    ''' <summary>
    ''' Cleared on load and again before each download attempt, and set only when DownloadFromUrl
    ''' returns True, so callers read it after the form has closed.
    ''' </summary>
    Private m_blnSuccessfullyDone As Boolean
    Private m_intSelectedIndex As Integer
    Private m_strStatus As String
    Private m_strURL As String
    Private strItem0 As String = "The internal database template"
    Private strItem1 As String = "The general Valid Value List Template"

    Public Property SuccessfullyDone() As Boolean
        Get
            Return m_blnSuccessfullyDone
        End Get
        Set(ByVal Value As Boolean)
            m_blnSuccessfullyDone = Value
        End Set
    End Property

    Public Property SelectedServiceIndex() As Integer
        Get
            Return m_intSelectedIndex
        End Get
        Set(ByVal Value As Integer)
            m_intSelectedIndex = Value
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

    ''' <summary>
    ''' SelectedServiceIndex, StatusMessage and UserURL are copied into the controls here, so they
    ''' must be set before the form is shown.
    ''' </summary>
    Private Sub frmDownload_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Initialization
        Timer1.Interval = 80
        Timer1.Enabled = True ' Start the clock

        cboSource.Items.Clear()
        cboSource.Items.Add(strItem0)
        cboSource.Items.Add(strItem1)

        SuccessfullyDone = False
        ' The two items above must already be added, because a ComboBox throws
        ' ArgumentOutOfRangeException for an index below -1 or at or past its item count.
        cboSource.SelectedIndex = SelectedServiceIndex

        ' An empty Tag tells Timer1_Tick to rebuild its scroll buffer from sbpText on the next
        ' tick.
        StatusBar1.Tag = ""
        sbpText.Text = StatusMessage
        sbpIcon.Icon = NotifyIcon2.Icon

        LinkLabel1.Links(0).LinkData = UserURL
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim strDownloadFrom As String
        Dim strDownloadTo As String

        SuccessfullyDone = False

        ' Do the downloading
        Select Case cboSource.SelectedIndex
            Case 0
                strDownloadFrom = c_strWebUrl & "Templates/template.zip"
                strDownloadTo = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\Templates\template.mdb"
                If DownloadFromUrl(strDownloadFrom, strDownloadTo) Then
                    SuccessfullyDone = True
                End If

            Case 1
                strDownloadFrom = c_strWebUrl & "Templates/ValidValueListTemplate.xml"
                strDownloadTo = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\Templates\ValidValueListTemplate.xml"
                If DownloadFromUrl(strDownloadFrom, strDownloadTo) Then
                    SuccessfullyDone = True
                End If

            Case Else
                MsgBox("Invalid selection")
        End Select

        ' The form closes whatever the outcome, and the result is reported only through
        ' SuccessfullyDone.
        Me.Close()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim strLink As String

        Me.LinkLabel1.Links(Me.LinkLabel1.Links.IndexOf(e.Link)).Visited = True

        strLink = CType(e.Link.LinkData, String)
        ' Under Option Compare Text an empty string equals Nothing, so an empty UserURL opens
        ' nothing, and only links starting with "http:" or "www" are passed to Process.Start.
        If Not (Nothing = strLink) AndAlso (strLink.StartsWith("http:") Or strLink.StartsWith("www")) Then
            System.Diagnostics.Process.Start(strLink)
        End If
    End Sub

    ''' <summary>
    ''' Every 80 ms the first character is dropped, and once the text is empty the buffer in Tag is
    ''' restored; "Ready" becomes "  Ready", empties after 7 ticks and reappears on the 8th, a cycle
    ''' of 640 ms.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        With sbpText
            If CStr(StatusBar1.Tag) = "" Then
                ' CInt rounds halves to even, so a 5-character text gets 2 leading spaces and a
                ' 7-character text gets 4.
                StatusBar1.Tag = Space(CInt(sbpText.Text.Length / 2)) + sbpText.Text
                sbpText.Text = CStr(StatusBar1.Tag)
            End If
            If Len(sbpText.Text) <> 0 Then
                sbpText.Text = Mid(sbpText.Text, 2)
            Else
                sbpText.Text = CStr(StatusBar1.Tag)
            End If
        End With
    End Sub

End Class
