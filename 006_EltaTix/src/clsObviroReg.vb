' Manages the trial state: remaining usages and days, held in two fields and stored encrypted in
' the registry as PLU and PLD. ObviroSystemRegistrationSetupAndCheckout is the entry point. It
' rejects clocks set before the release date and looks for a stored Windows identifier. When there
' is none, it gathers the product ID, prepares registry keys and calls
' SystemInstallationHistoryCheck. That check compares a stored product code with
' ReleasedLicenseCode and chooses a fresh full trial, a limited trial after expiry, or the saved
' counts capped to the full allowance. Counts reach the registry only through
' WriteEncodedExpirationInfo.
Option Compare Text
Partial Public Class clsObviroReg
    Inherits clsObviroSimpleReg
#Region "DECLARATION"
    ''' <summary>
    ''' Starts at the full trial allowance and is later replaced by decoded registry values or by a
    ''' reset.
    ''' </summary>
    Private m_lngLEFTDAYS As Integer = TRIALDAYS
    Public ReadOnly Property LEFTDAYS() As Integer
        Get
            Return m_lngLEFTDAYS
        End Get
    End Property
    Private m_lngLEFTUSAGE As Integer = MAXUSAGE
    Public ReadOnly Property LEFTUSAGE() As Integer
        Get
            Return m_lngLEFTUSAGE
        End Get
    End Property
#End Region
#Region "ReleaseInfo"
    ''' <summary>
    ''' TRIALDAYS and MAXUSAGE are the full allowance, given on a first install or when the stored
    ''' product code differs.
    ''' </summary>
    Public Const TRIALDAYS As Integer = 30
    Public Const MAXUSAGE As Integer = 50
    ''' <summary>
    ''' Smaller allowance applied once more than TRIALDAYS days have passed since installation.
    ''' </summary>
    Public Const TRIALDAYS_Limit As Integer = 7
    Public Const MAXUSAGE_limit As Integer = 10
#End Region
#Region "INFO"
    ''' <summary>
    ''' Day counts are measured from this date. The clock check in
    ''' ObviroSystemRegistrationSetupAndCheckout repeats the same literal, so both must change
    ''' together.
    ''' </summary>
    Public ReadOnly Property EPI_RELEASEDDATE() As Date
        Get
            Return #1/1/2007#
        End Get
    End Property
    Public ReadOnly Property EPI_TRIALDAYS() As Integer
        Get
            Return clsObviroReg.TRIALDAYS
        End Get
    End Property
    Public ReadOnly Property EPI_MAXUSAGE() As Integer
        Get
            Return clsObviroReg.MAXUSAGE
        End Get
    End Property
    Public ReadOnly Property EPI_TRIALDAYS_Limit() As Integer
        Get
            Return clsObviroReg.TRIALDAYS_Limit
        End Get
    End Property
    Public ReadOnly Property EPI_MAXUSAGE_Limit() As Integer
        Get
            Return clsObviroReg.MAXUSAGE_limit
        End Get
    End Property
    'http://support.microsoft.com/default.aspx?scid=KB%3ben-us%3b312486
    Public ReadOnly Property SimpleReg() As clsObviroSimpleReg
        Get
            Return ObviroSimpleReg
        End Get
    End Property
#End Region
#Region "MODULES"
    Public Function ObviroSystemRegistrationSetupAndCheckout(ByRef blnReturnRunningAsFirstTime As Boolean, ByRef strReturnedMsg As String) As Boolean
        ' Both out values are cleared first, so an early return reports not-first-run unless a
        ' later step sets the message.
        blnReturnRunningAsFirstTime = False
        strReturnedMsg = ""
        ' A negative day difference means the system clock is earlier than the release date, and
        ' nothing else runs.
        If DateDiff(DateInterval.Day,
                    #1/1/2007#, Now()) < 0 Then
            MsgBox("Today is " & Now.ToShortDateString & ". Your syetem Date/Time is wrong, please reset it.")
            Return False
        End If

        Dim ComplientReg As Microsoft.Win32.RegistryKey = SoftwareReg.OpenSubKey("Microsoft\Windows NT\CurrentVersion")
        Dim strProductID As String = ""
        Dim strWID As String = ""

        Try
            ' A non-empty WindowsID skips everything inside the If, so the method returns True
            ' with blnReturnRunningAsFirstTime still False.
            strWID = ProductReg.GetValue("WindowsID", "N/A")
            If strWID = "N/A" OrElse Len(strWID) = 0 Then
                strProductID = ComplientReg.GetValue("ProductId", "N/A")
                If strProductID = "N/A" OrElse Len(strProductID) = 0 Then
                    Try
                        ' If ProductId cannot be read, a helper executable in the application
                        ' folder is started. If that file is absent, setup stops.
                        Dim strWOW As String = IO.Path.GetDirectoryName(System.AppDomain.CurrentDomain.BaseDirectory) & "\WowReg.exe"
                        If IO.File.Exists(strWOW) = True Then
                            System.Diagnostics.Process.Start(strWOW)
                        Else
                            MsgBox("System file is missig: " & vbCrLf & strWOW)
                            Return False
                        End If
                    Catch ex As Exception
                        MsgBox(ProductName & " only works on Windows NT/2000/XP/Vista/7." & vbCrLf & _
                        Err.Description)
                        Return False
                    End Try
                End If

                'why ? 
                'you need this code to give system time to get things done....
                'Dont delete it.
                System.Threading.Thread.Sleep(1000)

                ' Process.Start does not wait for the helper to finish, so ProductId is read again
                ' after the pause. If it is still missing, setup stops.
                strProductID = ComplientReg.GetValue("ProductId", "N/A")
                If strProductID = "N/A" OrElse Len(strProductID) = 0 Then
                    MsgBox(ProductName & " only works on Windows NT/2000/XP/Vista/7." & vbCrLf & _
                     "Could not collect ProductID.")
                    Return False
                End If

                ' OrElse stops at the first failure, so TurnRegsOn_ESC is not called when
                ' TurnRegsOn_EPI fails.
                If TurnRegsOn_EPI() = False OrElse _
                   TurnRegsOn_ESC() = False Then
                    Return False
                End If

                PreSetSimpleRegs(strProductID)

                MakeNoise()
                If SystemInstallationHistoryCheck(strReturnedMsg) = False Then
                    Return False
                End If


                ' Reached only when every first-run step above succeeded.
                blnReturnRunningAsFirstTime = True
            End If

            Return True
        Catch ex As Exception
            MsgBox("System failed at FUNCTION_ObviroSystemRegistrationSetupAndCheckout" & vbCrLf & _
                   Err.Description)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Decides the trial state from the PRODUCT_CODE registry value. If it is absent (read as 0) or
    ''' differs from ReleasedLicenseCode, the method writes the code, records the installation date
    ''' and resets to the full allowance. If it matches, the elapsed days choose between the limited
    ''' allowance and the saved counts. secstrStepName records progress so that a caught exception
    ''' reports how far the method got.
    ''' </summary>
    Public Function SystemInstallationHistoryCheck(ByRef strReturnMag As String) As Boolean
        Dim secstrStepName As String = "N/A"
        Try
            secstrStepName = "Step 0"
            ' A missing value defaults to 0, which marks a first install. A non-numeric value
            ' throws and is reported as Step 0.
            Dim lngRLC As Long = CType(SecrectReg.GetValue("PRODUCT_CODE", 0), Long)
            strReturnMag = "Welcome to OBVIRO standard trial edition. "
            If lngRLC = 0 Then
                secstrStepName = "Step 1.1"
                SecrectReg.SetValue("PRODUCT_CODE", ReleasedLicenseCode)
                If InitializeEncodedInstallationDateCode() = False Then
                    secstrStepName = "Step 1.2"
                    Return False
                End If
                If ReSetLeftUsagesAndDaysToDefault() = False Then
                    secstrStepName = "Step 1.3"
                    Return False
                End If
            Else
                ' Example: 40 days since release with InstalledDateCode 5 gives 35, which is more
                ' than 30, so the limited allowance is applied. With InstalledDateCode 15 the
                ' result is 25, so the saved counts are loaded instead.
                Dim lngDateDifference As Long = DateDiff(DateInterval.Day,
                                                         EPI_RELEASEDDATE, Now())
                If lngRLC = ReleasedLicenseCode Then 'In normal case, they should be the same.

                    If ReadEncodedInstallationDateCode() = False Then
                        secstrStepName = "Step 2.1"
                        Return False
                    End If
                    If lngDateDifference - InstalledDateCode > EPI_TRIALDAYS Then
                        strReturnMag = "Your OBVIRO standard trial edition alreday expired, this is a limitted trial Edition. "
                        If ReSetLeftUsagesAndDaysToLimitted() = False Then
                            secstrStepName = "Step 2.2"
                            Return False
                        End If
                    Else
                        If ReadEncodedExpirationInfo() = False Then
                            secstrStepName = "Step 2.3"
                            Return False
                        End If
                        secstrStepName = "Step 2.4"
                        ' Caps the decoded counts at the full allowance: a decoded 80 usages
                        ' becomes 50, while 12 stays 12. The days count is capped the same way at
                        ' 30.
                        SetLeftUsages(Math.Min(LEFTUSAGE, EPI_MAXUSAGE))
                        secstrStepName = "Step 2.5"
                        SetLeftDays(Math.Min(LEFTDAYS, EPI_TRIALDAYS))
                        ' Writes the capped values back, so after this path the registry never
                        ' holds more than the full allowance.
                        If WriteEncodedExpirationInfo() = False Then
                            secstrStepName = "Step 2.6"
                            Return False
                        End If
                    End If
                Else
                    secstrStepName = "Step 3.1"
                    ' A stored code that differs from ReleasedLicenseCode is handled like a first
                    ' install and restarts the full trial.
                    SecrectReg.SetValue("PRODUCT_CODE", ReleasedLicenseCode)
                    If InitializeEncodedInstallationDateCode() = False Then
                        secstrStepName = "Step 3.2"
                        Return False
                    End If
                    If ReSetLeftUsagesAndDaysToDefault() = False Then
                        secstrStepName = "Step 3.3"
                        Return False
                    End If

                End If
            End If
            Return True
        Catch ex As Exception
            MsgBox("System falied at FUNCTION_SystemInstallationHistoryCheck" & vbCrLf & _
                 secstrStepName & vbCrLf & _
                 Err.Description)
            Return False
        Finally
        End Try
    End Function
    ''' <summary>
    ''' Encrypts both counts as text, using a clsEncryption built from ReleasedLicenseCode, and
    ''' stores them as PLU and PLD. Nothing is written unless both encryptions and TurnRegsOn_ESC
    ''' succeed.
    ''' </summary>
    Public Function WriteEncodedExpirationInfo() As Boolean
        Try
            Dim enc As New clsEncryption(ReleasedLicenseCode.ToString)
            Dim PLU As String = ""
            Dim PLD As String = ""
            If enc.EncryptData(m_lngLEFTUSAGE.ToString, PLU) = True AndAlso
            enc.EncryptData(m_lngLEFTDAYS.ToString, PLD) = True Then
                If TurnRegsOn_ESC() = False Then
                    Return False
                End If
                SecrectReg.SetValue("PLU", PLU)
                SecrectReg.SetValue("PLD", PLD)
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MsgBox("System Error @ [SUB_WriteEncodedExpirationInfo]" & vbCrLf & _
                    Err.Description)
            Return False
        End Try
    End Function
    Public Function ReadEncodedExpirationInfo() As Boolean
        Try
            Dim enc As New clsEncryption(ReleasedLicenseCode.ToString)
            ' A missing value defaults to 0 and becomes the text "0" before decryption is
            ' attempted.
            Dim strPLU As String = SecrectReg.GetValue("PLU", 0).ToString
            Dim strPLD As String = SecrectReg.GetValue("PLD", 0).ToString
            Dim PLU As String = ""
            Dim PLD As String = ""
            ' AndAlso skips the second decryption if the first fails, and neither field changes
            ' unless both succeed. A decrypted text that is not an integer makes CType throw,
            ' which the Catch reports.
            If enc.DecryptData(strPLU, PLU, "RLC_U: " & ReleasedLicenseCode.ToString) = True AndAlso _
            enc.DecryptData(strPLD, PLD, "RLC_D: " & ReleasedLicenseCode.ToString) = True Then
                m_lngLEFTUSAGE = CType(PLU, Integer)
                m_lngLEFTDAYS = CType(PLD, Integer)
                Return True
            End If
            Return False
        Catch ex As Exception
            MsgBox("System Error @ [SUB_ReadEncodedExpirationInfo]" & vbCrLf & _
                    Err.Description)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Changes only the in-memory count. WriteEncodedExpirationInfo must follow to persist it, as
    ''' SystemInstallationHistoryCheck does after capping.
    ''' </summary>
    Public Sub SetLeftUsages(ByVal intGivenUsages As Integer)
        Try
            m_lngLEFTUSAGE = intGivenUsages
        Catch ex As Exception

        End Try
    End Sub
    Public Sub SetLeftDays(ByVal intGivenDays As Integer)
        Try
            m_lngLEFTDAYS = intGivenDays
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The fields are set before the write. If the write fails, the object holds the defaults while
    ''' the registry keeps its previous values.
    ''' </summary>
    Public Function ReSetLeftUsagesAndDaysToDefault() As Boolean
        Try
            m_lngLEFTUSAGE = MAXUSAGE
            m_lngLEFTDAYS = TRIALDAYS
            ReSetLeftUsagesAndDaysToDefault = WriteEncodedExpirationInfo()
        Catch ex As Exception
            MsgBox(Err.Description)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Works like the default reset but with the limited allowance of 10 usages and 7 days,
    ''' persisted through the same encrypted write.
    ''' </summary>
    Public Function ReSetLeftUsagesAndDaysToLimitted() As Boolean
        Try
            m_lngLEFTUSAGE = MAXUSAGE_limit
            m_lngLEFTDAYS = TRIALDAYS_Limit
            ReSetLeftUsagesAndDaysToLimitted = WriteEncodedExpirationInfo()
        Catch ex As Exception
            MsgBox(Err.Description)
            Return False
        End Try

    End Function
#End Region
End Class
