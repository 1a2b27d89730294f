Namespace EPIPHINY
#Region " Status Bar as Message Board Class "

''' <summary>
''' Holds messages sent by other procedures
''' Accepts requests from the right-click menu for displaying previous and next messages
''' </summary>
''' <remarks>one instance inside each calling procedure</remarks>
Public Class clsStatusBarAsMessageBoard

    Private strAllMsgs(99) As String
    Private intErrMsgCount As Integer
    Private intAllMsgCount As Integer
    Private intMsgIndex As Integer

    Friend WithEvents StatusBar1 As New StatusBar
    Friend WithEvents stpFront As New StatusBarPanel
    Friend WithEvents stpBack As New StatusBarPanel
    Friend WithEvents stpMessage As New StatusBarPanel
    Friend WithEvents stpNext As New StatusBarPanel
    Friend WithEvents stpEnd As New StatusBarPanel

    Public Sub New(ByVal sender As System.Windows.Forms.Form)
        'Declare a new instance of a status bar object
        Me.StatusBar1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusBar1.Location = New System.Drawing.Point(0, 368)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpEnd})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(562, 20)
        Me.StatusBar1.SizingGrip = False
        Me.stpFront.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.stpFront.Width = 10
        Me.stpBack.MinWidth = 14
        Me.stpBack.Text = "<"
        Me.stpBack.Width = 14
        Me.stpMessage.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.stpMessage.Width = 514
        Me.stpNext.MinWidth = 14
        Me.stpNext.Text = ">"
        Me.stpNext.Width = 14
        Me.stpEnd.Width = 10
        ' Each instance adds its own bar to the given form.
        sender.Controls.Add(Me.StatusBar1)

    End Sub
    Private Sub StatusBar1_PanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
        'Because sender is a merely a calling procedure, this class handles its menu requests
        If e.StatusBarPanel Is stpBack Then ShowLastMessage()
        ' Panels are matched by reference, so their order in the bar does not matter here.
        If e.StatusBarPanel Is stpNext Then ShowNextMessage()
        If e.StatusBarPanel Is stpEnd Then 'nothing yet designed for this panel
        End If
        If e.StatusBarPanel Is stpMessage Then 'nothing yet designed for this panel
        End If
        If e.StatusBarPanel Is stpFront Then 'nothing yet designed for this panel
        End If
    End Sub

    Public Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
        'Code to build and display a new message
        If intAllMsgCount > UBound(strAllMsgs) Then intAllMsgCount = (intAllMsgCount Mod UBound(strAllMsgs)) - 1 'start over when needed
        If blnIsItAError Then 'include error numbering
            ' The error count is never reset, so error numbers keep rising after the buffer wraps.
            intErrMsgCount += 1
            strAllMsgs(intAllMsgCount) = "Error (" & CStr(intErrMsgCount) & "): " & strGivenMessage
        Else
            strAllMsgs(intAllMsgCount) = strGivenMessage
        End If
        stpMessage.Text = strAllMsgs(intAllMsgCount)
        ' Browsing with the back and next panels starts from the newest message.
        intMsgIndex = intAllMsgCount
        intAllMsgCount += 1
    End Sub
    Private Sub ShowLastMessage()
        Dim lcl As Integer = intMsgIndex
        ' Stepping back from slot 0 wraps to slot 99. An empty slot stops the step, so before the
        ' buffer fills the first message is the limit.
        If lcl = 0 Then lcl = UBound(strAllMsgs) Else lcl -= 1
        If Not strAllMsgs(lcl) Is Nothing AndAlso Len(strAllMsgs(lcl)) <> 0 Then
            stpMessage.Text = strAllMsgs(lcl)
            intMsgIndex = lcl
        End If
    End Sub
    Private Sub ShowNextMessage()
        Dim lcl As Integer = intMsgIndex
        ' Stepping forward from slot 99 wraps to 0. An empty slot stops the step, so before the
        ' buffer fills the newest message is the limit.
        If lcl = UBound(strAllMsgs) Then lcl = 0 Else lcl += 1
        If Not strAllMsgs(lcl) Is Nothing AndAlso Len(strAllMsgs(lcl)) <> 0 Then
            stpMessage.Text = strAllMsgs(lcl)
            intMsgIndex = lcl
        End If
    End Sub

End Class
#End Region

Public Class clsWindowsStatus
    Enum WindowsStatus
        ''' <summary>
        ''' Zero makes NotLoaded the default value of an unset variable.
        ''' </summary>
        NotLoaded = 0
        LoadedandActive
        LoadedandHide
    End Enum
End Class

End Namespace
