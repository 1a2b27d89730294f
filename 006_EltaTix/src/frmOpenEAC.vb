' Activation dialog. On load it lists the registration values of the supplied registration object
' in a status-bar message log, shows a masked copy of its activation code, and snapshots the
' object into objTempActiivation. The user proves activation either by typing the code and
' pressing OK or by opening an activation code file; both compare against that snapshot, and
' PassExam carries the result out after the form closes. Links and context menu items build a
' request file, open the license server page with its encoded form in the URL, open its folder, or
' write a text request for email. Option Compare Text makes every = string comparison in this file
' case-insensitive.
Option Compare Text

Imports System.Web.HttpUtility
Imports System.IO

Public Class frmOpenEAC

    ''' <summary>
    ''' Starts False and is reset to False on each load; only an exact match of the activation code
    ''' sets it True, so the caller can read it after the form closes.
    ''' </summary>
    Private m_blnPassExam As Boolean

    Public Property PassExam() As Boolean
        Get
            Return m_blnPassExam
        End Get
        Set(ByVal Value As Boolean)
            m_blnPassExam = Value
        End Set
    End Property

    ''' <summary>
    ''' The caller should replace this before the form loads, because Load reads it and copies it
    ''' into objTempActiivation; a later assignment does not change the snapshot used by the OK and
    ''' file checks.
    ''' </summary>
    Private objMySimpleReg As New clsObviroSimpleReg
    Public Property MySimpleReg() As clsObviroSimpleReg
        Get
            Return objMySimpleReg
        End Get
        Set(ByVal Value As clsObviroSimpleReg)
            objMySimpleReg = Value
        End Set
    End Property


    ''' <summary>
    ''' Each message is written with the error flag off, so the error counter is untouched and the
    ''' last message written stays shown in the status panel.
    ''' </summary>
    Private Sub frmOpenEAC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            PassExam = False
            InsertMessage("PRODUCT_ID = " & objMySimpleReg.EPI_ReleasedLicenseName, False)
            InsertMessage("ProductCode (V0) = " & objMySimpleReg.ReleasedLicenseCode.ToString, False)
            InsertMessage("Install Date Code (V1) = " & objMySimpleReg.InstalledDateCode.ToString, False)
            InsertMessage("Windows Code (V2) = " & objMySimpleReg.WindowsCode.ToString, False)
            InsertMessage("Random Code (V3) = " & objMySimpleReg.RandomCode.ToString, False)
            InsertMessage("MASTERCODE (V4) = " & objMySimpleReg.EPI_MASTERCODE, False)

            Dim strTempActivationCode As String
            Dim strTempActivationCodeBlanked As String
            Dim i As Integer

            strTempActivationCode = ""
            strTempActivationCodeBlanked = ""
            ' Shows only the first and last three characters. For example, a 10-character code
            ' gives loop i = 4 to 7, which is four stars, so "ABC****HIJ" keeps its length. This
            ' holds for codes of six or more characters. A code of 0 means none is stored yet.
            If objMySimpleReg.ActivationCode <> 0 Then
                For i = 4 To Len(objMySimpleReg.ActivationCode.ToString()) - 3
                    strTempActivationCodeBlanked = strTempActivationCodeBlanked & "*"
                Next
                strTempActivationCode = Mid(objMySimpleReg.ActivationCode.ToString, 1, 3) & strTempActivationCodeBlanked & Mid(objMySimpleReg.ActivationCode.ToString(), Len(objMySimpleReg.ActivationCode.ToString) - 2, 3)
            End If
            InsertMessage("Activation Code (V5) = " & strTempActivationCode, False)
            InsertMessage("-", False)
            ' The box starts with the masked code, so OK only succeeds once the user types the
            ' real code over it, unless the masking added no stars.
            txtActivationCode.Text = strTempActivationCode
            ' The Tag holds the path of the latest request file; it is cleared here and refilled
            ' by the online and open-folder actions.
            ctxStatusBar.Tag = ""

            'copy this information over to objTempActiivation, 
            'to compare it against the .EAC's information latter
            objTempActiivation.CopyFromEpiphinySimpleReg(MySimpleReg)

        Catch ex As Exception
            ' Err is filled from the caught exception, so its description and number describe that
            ' exception.
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            Dim FixedCode As String

            ' Len returns an Integer, and any nonzero length counts as True here, so an empty box
            ' skips the check and the form closes with PassExam False.
            If Len(txtActivationCode.Text) Then
                'first, removing ANY white spaces from the textboxes
                FixedCode = txtActivationCode.Text
                ' Every space is removed and the cleaned text is written back to the box before
                ' the comparison, so spaces typed inside the code do not stop a match.
                txtActivationCode.Text = FixedCode.Replace(" ", "")

                ' A stored code of 0 means none exists, so no typed text can pass.
                If objTempActiivation.ActivationCode <> 0 Then
                    ' The comparison ignores case because of Option Compare Text.
                    If txtActivationCode.Text = objTempActiivation.ActivationCode.ToString Then
                        PassExam = True
                    End If
                End If
            End If
            'If it is not close, then, the loader will ask you to restart the application and enter the activation code
            Me.Close()

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Sub lnkOpenEAC_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkOpenEAC.LinkClicked
        Try
            ' The dialog opens in the folder of the running program, with the activation file
            ' filter selected first and no file name filled in.
            With OpenFileDialog1
                .InitialDirectory = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
                .Title = "Open an OBVIRO Activation Code File"
                .Filter = "OBVIRO Activation Code (*.eac)|*.eac|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim strActivationCode As String
                strActivationCode = ""
                ' The code read from the file comes back through strActivationCode. On failure the
                ' message is logged as an error, which raises the error count, and the form stays
                ' open.
                If ReadEAC(OpenFileDialog1.FileName, strActivationCode) = False Then
                    InsertMessage("Invalid EAC: " & OpenFileDialog1.FileName, True)
                    Exit Sub
                End If
                ' A match records the pass and closes the form at once. A mismatch keeps it open
                ' with "ERROR" in the box, which then fails the OK check.
                If strActivationCode.ToUpper = objTempActiivation.ActivationCode.ToString.ToUpper Then
                    txtActivationCode.Text = objTempActiivation.ActivationCode.ToString
                    PassExam = True
                    Me.Close()
                Else
                    PassExam = False
                    txtActivationCode.Text = "ERROR"
                End If
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Sub lnkActOnline_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkActOnline.LinkClicked
        Try
            Dim strReturnMessage As String
            strReturnMessage = ""
            Dim strTheARFFilePath As String
            Dim strTheARFFolder As String
            strTheARFFolder = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
            strTheARFFilePath = ""
            Dim strEncodedTheARFFilePath As String
            strEncodedTheARFFilePath = ""

            ' CreateARF gets the program folder and fills in the request file path and its encoded
            ' form. Its message is shown only when it succeeds, but the Tag is set even on
            ' failure, possibly to an empty path.
            If CreateARF(MySimpleReg, strReturnMessage, strTheARFFolder, strTheARFFilePath, strEncodedTheARFFilePath) = True Then
                MsgBox(strReturnMessage)
            End If
            ctxStatusBar.Tag = strTheARFFilePath
            If Len(strEncodedTheARFFilePath) > 0 Then
                Dim strServicesIncludedInURL As String
                ' The encoded text is URL-encoded again so it survives as one query value.
                ' Process.Start then opens the built address with the shell, normally in the
                ' default browser.
                strServicesIncludedInURL = UrlEncode(strEncodedTheARFFilePath)
                Dim strTheUrlCallTest As String ' Declare variable.
                strTheUrlCallTest = g_strObviroSecureLicenseServerSiteUrl & "EpiGateWay.aspx?InstallationCode=" & strServicesIncludedInURL
                System.Diagnostics.Process.Start(strTheUrlCallTest)
            End If

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Sub cmnuOpenFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuOpenFolder.Click
        Try
            Dim strTheARFFolder As String
            strTheARFFolder = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
            Dim strTheARFFilePath As String
            ' The expected request file is the license name plus ".arf" in the program folder, the
            ' same name built in cmnuSendEmail_Click.
            strTheARFFilePath = strTheARFFolder & "\" & MySimpleReg.EPI_ReleasedLicenseName.ToString & ".arf"
            ' When the file is missing, this click only creates it and records its path; the
            ' folder opens on a later click, once the file exists.
            If Not IO.File.Exists(strTheARFFilePath) Then
                Dim strReturnMessage As String
                strReturnMessage = ""
                Dim strEncodedTheARFFilePath As String
                strEncodedTheARFFilePath = ""
                If CreateARF(MySimpleReg, strReturnMessage, strTheARFFolder, strTheARFFilePath, strEncodedTheARFFilePath) = True Then
                    ctxStatusBar.Tag = strTheARFFilePath
                End If
            Else
                System.Diagnostics.Process.Start(Path.GetDirectoryName(strTheARFFilePath))
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Sub cmnuSendEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSendEmail.Click
        Try
            Dim strTheInstallationRequestTxtFilePath As String
            strTheInstallationRequestTxtFilePath = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location) & "\" & MySimpleReg.EPI_ReleasedLicenseName.ToString & ".txt"

            Dim strTheARFFilePath As String
            strTheARFFilePath = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location) & "\" & MySimpleReg.EPI_ReleasedLicenseName.ToString & ".arf"

            Dim strTheInstallationRequestText As String
            strTheInstallationRequestText = ""
            ' The text file is written only when it is missing, so an existing file is reopened
            ' unchanged even if the registration values have since changed.
            If Not File.Exists(strTheInstallationRequestTxtFilePath) Then
                strTheInstallationRequestText = "Activation Request By email " & vbCrLf & " License Key: " & MySimpleReg.EPI_ReleasedLicenseName.ToString & vbCrLf & " Install Date Code (V1): " & MySimpleReg.InstalledDateCode.ToString & vbCrLf & " Windows Code (V2): " & MySimpleReg.WindowsCode.ToString & vbCrLf & " Random Code (V3): " & MySimpleReg.RandomCode.ToString & vbCrLf & " Master Code (V4): " & MySimpleReg.EPI_MASTERCODE & vbCrLf & vbCrLf & vbCrLf & "Activation Request File (.arf) Path: " & vbCrLf & strTheARFFilePath & vbCrLf & vbCrLf & "Please send this file or attach the .arf file to " & g_strSupportEmail & " to get your license code."
                My.Computer.FileSystem.WriteAllText(strTheInstallationRequestTxtFilePath, strTheInstallationRequestText, False)
            End If
            ' Process.Start opens the text file with its associated program so the user can copy
            ' or send its contents.
            If File.Exists(strTheInstallationRequestTxtFilePath) Then
                System.Diagnostics.Process.Start(strTheInstallationRequestTxtFilePath)
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try

    End Sub


    '##########################################################################################
    'THE MESSAGING SYSTEM
    Private Sub StatusBar1_DrawItem(ByVal sender As Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles StatusBar1.DrawItem
        ' Stretches ProgressBar1 over the message panel whenever that panel is drawn. Once
        ' InsertMessage switches the panel to text style, it is no longer owner-drawn and this
        ' stops running for it.
        If sbdevent.Panel Is stpMessage Then
            Dim theProgressSpace As Rectangle
            theProgressSpace = New Rectangle(sbdevent.Bounds.X, sbdevent.Bounds.Y, sbdevent.Bounds.Width, sbdevent.Bounds.Height)
            ProgressBar1.Bounds = theProgressSpace
        End If
    End Sub

    Private Sub StatusBar1_PanelClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
        Try
            ' Back and next browse the message log. The options and front panels open the context
            ' menu where the click happened, and clicks on the message panel do nothing. Any
            ' exception is swallowed.
            If e.StatusBarPanel Is stpBack Then
                ShowLastMessage()
            ElseIf e.StatusBarPanel Is stpNext Then
                ShowNextMessage()
            ElseIf e.StatusBarPanel Is stpOptions Then
                ctxStatusBar.Show(StatusBar1, New Point(e.X, e.Y))
            ElseIf e.StatusBarPanel Is stpMessage Then
            ElseIf e.StatusBarPanel Is stpFront Then
                ctxStatusBar.Show(StatusBar1, New Point(e.X, e.Y))
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Forty slots, 0 to 39, used as a ring. intAllMsgCount is the next slot to write, intMsgIndex
    ''' is the slot on show, and intErrMsgCount counts errors for their labels.
    ''' </summary>
    Dim strAllMsgs(39) As String
    Private intErrMsgCount As Integer
    Private intAllMsgCount As Integer
    Private intMsgIndex As Integer
    Private objTempActiivation As New clsEpiphinyActivationCode
    Private Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
        ' Wraps the write slot to the start. At 40, (40 Mod 39) - 1 = 0, so slot 0 is overwritten
        ' next.
        If intAllMsgCount > UBound(strAllMsgs) Then
            intAllMsgCount = (intAllMsgCount Mod UBound(strAllMsgs)) - 1
        End If
        If blnIsItAError = True Then
            intErrMsgCount = intErrMsgCount + 1
            strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage
        Else
            strAllMsgs(intAllMsgCount) = strGivenMessage
        End If
        stpMessage.Style = StatusBarPanelStyle.Text
        stpMessage.Text = strAllMsgs(intAllMsgCount) 'maximum size = 39
        ' Browsing resumes from the newest message each time one is added.
        intMsgIndex = intAllMsgCount
        intAllMsgCount = intAllMsgCount + 1
    End Sub

    Private Sub ShowLastMessage()
        Dim intIndex As Integer
        intIndex = intMsgIndex
        ' Steps back with wraparound from slot 0 to slot 39. An empty or Nothing slot leaves both
        ' the display and intMsgIndex as they were, so before the ring fills, browsing stops at
        ' the oldest message.
        If intIndex = 0 Then
            intIndex = UBound(strAllMsgs)
        Else
            intIndex = intIndex - 1
        End If
        If Not IsNothing(strAllMsgs(intIndex)) Then
            If Len(strAllMsgs(intIndex)) > 0 Then
                stpMessage.Text = strAllMsgs(intIndex)
                intMsgIndex = intIndex
            End If
        End If
    End Sub

    Private Sub ShowNextMessage()
        Dim intIndex As Integer
        intIndex = intMsgIndex
        ' Mirrors ShowLastMessage, stepping forward and wrapping from slot 39 to 0. It stops at an
        ' unwritten slot, so it cannot move past the newest message until the ring has filled.
        If intIndex = UBound(strAllMsgs) Then
            intIndex = 0
        Else
            intIndex = intIndex + 1
        End If
        If Not IsNothing(strAllMsgs(intIndex)) Then
            If Len(strAllMsgs(intIndex)) > 0 Then
                stpMessage.Text = strAllMsgs(intIndex)
                intMsgIndex = intIndex
            End If
        End If
    End Sub


End Class
