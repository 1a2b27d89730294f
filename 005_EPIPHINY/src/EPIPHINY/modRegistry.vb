Option Strict Off
Option Explicit On

Imports EltaTix

Namespace EPIPHINY
Module modRegistry

    ''' <summary>
    ''' Shared by every routine in this module. The expiration check reads and writes its trial
    ''' counters, and the admin routines write through its ProductReg.
    ''' </summary>
    Public EpiphinyReg As New clsObviroReg

    ''' <summary>
    ''' Returns True when the product is activated or the trial counters were written back. Returns
    ''' False when any read or the write fails, or when the activation form closes without
    ''' activation. The four reads run in a fixed order, and an activated product stops after the
    ''' second.
    ''' </summary>
    Public Function SystemExpirationCheck(ByVal strGivenMsgHeadLine As String, _
                                          ByVal blnGivenRequireShowErrMsg As Boolean, _
                                          ByVal blnGivenDeductUsages As Boolean, _
                                          ByVal blnGivenRequireAction As Boolean) As Boolean
        '******************************************************************************************************
        '   This function is used for VERY COMPLEX EXPIRATION CHECK from REGISTRY based on the SHARE application
        'Arguments:
        '   strGivenMsgHeadLine:       (IN) Message to be displayed. If given message is blank, the system will displaying the first sentence.
        '                                   Otherwise, the system will display two sentences, one is given by this function argument, and the second is
        '                                   by system.
        '   blnGivenRequireShowErrMsg: (IN) True, enforce to display message. But if the system expired either days or usages or run out the last chance,
        '                                   regardless this argument whether or not it is set to be false, the system will display the warning message
        '                                   box automatically.
        '   blnGivenDeductUsages:      (IN) True, it will subtract 1 from the number of left usages and rewrite back to registry.
        '                              (IN) False, it will keep the number of left usages unchanged.
        Dim blnUserWantActivateNow As Boolean
        Dim intNewLeftDays As Integer = 0
        Dim intNewLeftUsages As Integer = 0
        Dim objLicenseInfo As frmLicenseInfo
        Dim strMessage As String = ""
        Dim strMessage2 As String
        Dim lngCurrentDays As Long

        '******************************************************************************************************
        '   READ VERY BASE BASIC INFO
        If Not EpiphinyReg.ActivationCodeCheck() Then
            SystemExpirationCheck = False
            Exit Function
        End If

        '******************************************************************************************************
        '   CHECK WHETHER OR NOT THE PRODUCT HAS BEEN ACTIVATED
        If EpiphinyReg.Actived Then
            ' Activated products skip every dialog and counter, so no usage is deducted.
            SystemExpirationCheck = True
            Exit Function
        End If

        '******************************************************************************************************
        '   READ EXPIRATION INFO
        If Not EpiphinyReg.ReadEncodedExpirationInfo() Then
            SystemExpirationCheck = False
            Exit Function
        End If

        '******************************************************************************************************
        '   READ INSTALLATION DATE
        If Not EpiphinyReg.ReadEncodedInstallationDateCode() Then
            SystemExpirationCheck = False
            Exit Function
        End If

        '******************************************************************************************************
        '   USERS HAVE NOT ACTIVATED THE PRODUCT YET
        If Len(strGivenMsgHeadLine) = 0 Then
            strMessage = "Welcome to EPIPHINY"
        Else
            strMessage = strGivenMsgHeadLine
        End If
        ' These counts are the values read before any deduction below.
        strMessage2 = "You have " & EpiphinyReg.LEFTDAYS & " days | " & EpiphinyReg.LEFTUSAGE & " usages left. "
        blnUserWantActivateNow = False
        Dim blnExpiredWithLastChance As Boolean = False

        ' Each later block overwrites strMessage, so when several conditions hold the last
        ' matching block wins. Only this block clears strMessage2 and presets the trial as
        ' disabled.
        If EpiphinyReg.LEFTUSAGE <= 0 OrElse EpiphinyReg.LEFTDAYS <= 0 Then
            strMessage = "Your trial edition EPIPHINY expired, please contact customer service for a new trial number now. Thanks."
            blnExpiredWithLastChance = True
            blnUserWantActivateNow = True
            strMessage2 = ""
        End If

        ' And binds tighter than OrElse, so this reads as usages in 2..limit OrElse days in
        ' 2..limit.
        If EpiphinyReg.LEFTUSAGE <= EpiphinyReg.EPI_MAXUSAGE_Limit And EpiphinyReg.LEFTUSAGE > 1 OrElse _
            EpiphinyReg.LEFTDAYS <= EpiphinyReg.EPI_TRIALDAYS_Limit And EpiphinyReg.LEFTDAYS > 1 Then

            strMessage = "Please activate your EPIPHINY as soon as possible. "

        End If

        ' Exactly one day or one usage left forces the dialog, as expiry does.
        If EpiphinyReg.LEFTUSAGE = 1 OrElse EpiphinyReg.LEFTDAYS = 1 Then
            blnExpiredWithLastChance = True
            strMessage = "This is your last chance to activate your trial edition before it expires, please contact customer service for a new trial number now. Thanks."
        End If

        ' Expiry or last chance shows the dialog even when the caller did not ask for it.
        If blnGivenRequireShowErrMsg Or blnExpiredWithLastChance Then
            objLicenseInfo = New frmLicenseInfo
            objLicenseInfo.UserMessage1 = strMessage
            objLicenseInfo.UserMessage2 = strMessage2
            objLicenseInfo.ShowingInfoOnlyAsSpecialEdition = False

            If blnUserWantActivateNow Then objLicenseInfo.PresetDisableTrial = True
            objLicenseInfo.ShowDialog()
            ' The user can also choose activation in the dialog, not only through expiry.
            If objLicenseInfo.UserWantActivateNow Then blnUserWantActivateNow = True
        End If

        Try

        lngCurrentDays = DateDiff(DateInterval.Day, EpiphinyReg.EPI_RELEASEDDATE, Now)

        ' InstalledDateCode is treated as a day offset from the release date. With 30 trial days,
        ' 100 days since release and an offset of 90, this gives 30 - (100 - 90) = 20. The result
        ' never goes below 0.
        intNewLeftDays = Math.Max(0, EpiphinyReg.EPI_TRIALDAYS - (lngCurrentDays - EpiphinyReg.InstalledDateCode))

        intNewLeftUsages = EpiphinyReg.LEFTUSAGE
        If blnGivenDeductUsages Then
            ' Usages never go below -1: 3 becomes 2, 0 becomes -1, and -1 stays -1.
            intNewLeftUsages = System.Math.Max(-1, EpiphinyReg.LEFTUSAGE - 1)
        End If

        ' One write stores both counters. If it fails, the function returns False without showing
        ' the activation form.
        EpiphinyReg.SetLeftUsages(intNewLeftUsages)
        EpiphinyReg.SetLeftDays(intNewLeftDays)
        If Not EpiphinyReg.WriteEncodedExpirationInfo() Then
            SystemExpirationCheck = False

            Exit Function
        End If

        '******************************************************************************************************
        '   DISPLAY ACTIVATION FORM AFTER EXPIRATION CHECK IF THE CALLER REQUIRES
        If blnGivenRequireAction Then
            ' The form opens only when the caller asks for action and the user is expired or chose
            ' to activate. The result is then whether activation happened.
            If blnUserWantActivateNow Then
                Dim frmMyAbout As New frmAbout
                frmMyAbout.TabSelectIndex = 1
                frmMyAbout.ShowDialog()
                SystemExpirationCheck = EpiphinyReg.Actived
                Exit Function
            End If
        End If
        SystemExpirationCheck = True
        Exit Function
        Catch ex As Exception
            ' Inside the Catch, Err describes the caught exception.
            MessageBox.Show("System falied at FUNCTION_SystemExpirationCheck" & vbNewLine & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            SystemExpirationCheck = False
            Exit Function
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Errors are shown in a message box and not rethrown, so the caller cannot tell whether the
    ''' value was written.
    ''' </summary>
    Public Sub SetRegOnAsAdmin(ByVal strItemName As String)
        Try
            EpiphinyReg.TurnRegsOn_EPI()

            EpiphinyReg.ProductReg.SetValue(strItemName, "ON")
        Catch ex As Exception
            MsgBox("Errors in setup registry ON" + vbNewLine + Err.Description)
        End Try
    End Sub

    Public Sub SetRegOffAsAdmin(ByVal strItemName As String)
        Try
            EpiphinyReg.TurnRegsOn_EPI()

            EpiphinyReg.ProductReg.SetValue(strItemName, "OFF")
        Catch ex As Exception
            MsgBox("Errors in setup registry OFF" + vbNewLine + Err.Description)
        End Try
    End Sub

#Region "ADMIN"

    Public Sub AddShield(ByVal btnGivenButton As Button)
        Try
            ' The shield only appears on system-drawn buttons, hence FlatStyle.System first.
            ' lparam 1 shows the shield. Any failure is ignored and the button stays plain.
            btnGivenButton.FlatStyle = System.Windows.Forms.FlatStyle.System
            ' Reading Handle creates the button's window handle if it does not exist yet.
            Dim uintResult As UInt32 = Win32.SendMessage(btnGivenButton.Handle, _
                                                         Win32.BCM_SETSHIELD, _
                                                         0, _
                                                         1)
        Catch ex As Exception
        End Try
    End Sub

    Public Class Win32
        Friend Declare Auto Function SendMessage Lib "user32.dll" ( _
          ByVal hWnd As System.IntPtr, ByVal msg As UInt32, _
          ByVal sparam As UInt32, ByVal lparam As UInt32) As UInt32
        Friend Const BCM_SETSHIELD As Int32 = &H160C
    End Class

    ''' <summary>
    ''' Returns False on error, after showing the message.
    ''' </summary>
    Public Function UserIsAdmin() As Boolean
        Try
            UserIsAdmin = My.User.IsInRole(ApplicationServices.BuiltInRole.Administrator)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            UserIsAdmin = False
        End Try
    End Function

#End Region

End Module
End Namespace
