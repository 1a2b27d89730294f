' Shows one status-bar message at a time and keeps up to fifty past messages in a fixed ring, so
' the user can step back and forth through them by clicking the back and next panels.
' InsertMessage writes the next slot and makes it current, while ShowLastMessage and
' ShowNextMessage move the shared index around the ring. On load, an existing selected file is
' logged as the first message.
Option Strict On
Option Explicit On 

Imports System.IO
Public Class frmMain
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "Variable Section"
    Private m_strSelectedEdcPath As String
    ''' <summary>
    ''' Fifty slots, 0 to 49, reused in a ring once full.
    ''' </summary>
    Private strAllMsgs(49) As String
    ''' <summary>
    ''' Counts only error messages and is never reset, so error numbers keep rising after the ring
    ''' wraps.
    ''' </summary>
    Private intErrMsgCount As Integer
    Private intAllMsgCount As Integer
    ''' <summary>
    ''' Slot whose text is shown now, which back and next move from.
    ''' </summary>
    Private intMsgIndex As Integer
#End Region

#Region "Property Section"
    Property SelectedEdcPath() As String
        Get
            Return m_strSelectedEdcPath
        End Get
        Set(ByVal Value As String)
            m_strSelectedEdcPath = Value
        End Set
    End Property
#End Region

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' An empty path or a missing file logs nothing.
        If Len(SelectedEdcPath) = 0 Then
        Else
            If File.Exists(SelectedEdcPath) = False Then
            Else
                InsertMessage("Selected File: " + SelectedEdcPath, False)
            End If
        End If

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub StatusBar1_PanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
        Try
            If e.StatusBarPanel Is stpBack Then
                'drop down previous error messages if any
                ShowLastMessage()
            End If
            If e.StatusBarPanel Is stpNext Then
                ShowNextMessage()
            End If
            If e.StatusBarPanel Is stpOptions Then
            End If
            If e.StatusBarPanel Is stpMessage Then
            End If
            If e.StatusBarPanel Is stpFront Then
            End If
        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error number: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub
    Public Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
        Try
            If intAllMsgCount > UBound(strAllMsgs) Then
                ' Wraps the write slot: at a count of 50, (50 Mod 49) - 1 gives 0, so slot 0 is
                ' overwritten with the newest text.
                intAllMsgCount = (intAllMsgCount Mod UBound(strAllMsgs)) - 1
            End If
            If blnIsItAError = True Then
                intErrMsgCount += 1
                ' The third error reads, for example, "Error (3): " followed by the given text.
                strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage
            Else
                strAllMsgs(intAllMsgCount) = strGivenMessage
            End If
            stpMessage.Text = strAllMsgs(intAllMsgCount)
            ' The newest message becomes current, so Back starts from it.
            intMsgIndex = intAllMsgCount
            intAllMsgCount += 1
        Catch E As System.Exception
            MessageBox.Show(Err.Description, "Error number: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub ShowLastMessage()
        Try
            Dim intWork As Integer
            intWork = intMsgIndex
            If intWork = 0 Then
                ' Stepping back from slot 0 goes to slot 49; before the ring has filled, that slot
                ' is empty and nothing changes.
                intWork = UBound(strAllMsgs)
            Else
                intWork -= 1
            End If
            ' An unwritten or empty slot leaves both the text and the index as they are, so
            ' stepping stops at the edge of written messages.
            If Not strAllMsgs(intWork) Is Nothing Then
                If Len(strAllMsgs(intWork)) <> 0 Then
                    stpMessage.Text = strAllMsgs(intWork)
                    intMsgIndex = intWork
                End If
            End If
        Catch E As System.Exception
            MessageBox.Show(Err.Description, "Error number: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub ShowNextMessage()
        Try
            Dim intWork As Integer
            intWork = intMsgIndex
            ' Stepping forward from slot 49 wraps to slot 0.
            If intWork = UBound(strAllMsgs) Then
                intWork = 0
            Else
                intWork += 1
            End If
            If Not strAllMsgs(intWork) Is Nothing Then
                If Len(strAllMsgs(intWork)) <> 0 Then
                    stpMessage.Text = strAllMsgs(intWork)
                    intMsgIndex = intWork
                End If
            End If
        Catch E As System.Exception
            MessageBox.Show(Err.Description, "Error number: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
