Option Compare Text
Option Strict On
Imports Microsoft.Win32
Imports System.io
Imports System.Reflection
Imports EltaTix.frmOpenELF
Imports System.Threading

''' <summary>
''' Keeps one product's licence state: it reads and checks a licence file, builds per-machine codes
''' from values it stores under HKEY_LOCAL_MACHINE, and decides activation by comparing their sum
''' with a master code. The usual order is: construct, which runs InitializeAll; then SetRegGeneral
''' or OpenRegGeneralAsReadonly to open the keys; then SimpleSystemRegistrationSetupAndCheckout on
''' first run; then ClientCreateActivationCode or ActivationCodeCheck.
''' </summary>
Public Class clsObviroSimpleReg

    ''' <summary>
    ''' Set to the first 8 characters of a verified licence file, or left at the trial text. It also
    ''' serves as the encryption key for PIDC, so it must be the same when the date code is written
    ''' and when it is read.
    ''' </summary>
    Private m_strLicenseText As String = ""
    ''' <summary>
    ''' The target of the activation sum in ActivationCodeCheck and the base from which
    ''' ClientCreateActivationCode derives the activation code. ReadLicenseFile gives it one of two
    ''' values, depending on whether the licence file verifies.
    ''' </summary>
    Private m_lngMASTERCODE As Long = 0

    Private m_strCompnayName As String = ""
    Private m_strProductName As String = ""
    Private m_strSecrectRegName As String = ""
    Private m_strSecrectID As String = ""

    ''' <summary>
    ''' After InitializeAll this is a read-only handle to HKLM\SOFTWARE. SetRegGeneral swaps it for
    ''' a writable handle only when it has to create the company key.
    ''' </summary>
    Private m_regSoftware As RegistryKey
    Private m_regCompany As RegistryKey
    Private m_regProduct As RegistryKey
    ''' <summary>
    ''' Points to a subkey of HKLM\SYSTEM\CurrentControlSet\Control, not of SOFTWARE. PRODUCT_CODE
    ''' and PIDC are written here.
    ''' </summary>
    Private m_regSecrectReg As RegistryKey

    ''' <summary>
    ''' Read from registry value &lt;SecrectID&gt;_05 when ReadCriticalRegs is called with True.
    ''' </summary>
    Private m_lngActivationCode As Long = 0
    ''' <summary>
    ''' Always the sum of m_lngInstalledDateCode, m_lngWindowsCode and m_lngRandomCode, computed at
    ''' the point of use.
    ''' </summary>
    Private m_lngInstallationCode As Long = 0
    Private m_lngInstalledDateCode As Long = 0
    Private m_lngWindowsCode As Long = 0
    ''' <summary>
    ''' Read from registry value &lt;SecrectID&gt;_07, which MakeNoise fills.
    ''' </summary>
    Private m_lngRandomCode As Long = 0
    Private m_blnActive As Boolean = False
    ''' <summary>
    ''' Set when InitializeAll cannot verify the licence file or throws.
    ''' </summary>
    Private m_blnSystemFailure As Boolean = False

    Public Const RELEASEDDATE As Date = #1/1/2007#

    ''' <summary>
    ''' The parameterless constructor always loads the defaults and the licence file.
    ''' </summary>
    Public Sub New()
        InitializeAll()

    End Sub

    ''' <summary>
    ''' When blnResetAll is False, nothing runs: the names stay empty and m_regSoftware stays
    ''' Nothing. InitializeAll must then be called before any registry method.
    ''' </summary>
    Public Sub New(ByVal blnResetAll As Boolean)
        If blnResetAll Then
            InitializeAll()
        End If
    End Sub

    Public Property CompanyName() As String
        Get
            Return m_strCompnayName
        End Get
        Set(ByVal value As String)
            m_strCompnayName = value
        End Set
    End Property

    Public Property ProductName() As String
        Get
            Return m_strProductName
        End Get
        Set(ByVal value As String)
            m_strProductName = value
        End Set
    End Property

    Public Property SecrectRegName() As String
        Get
            Return m_strSecrectRegName
        End Get
        Set(ByVal value As String)
            m_strSecrectRegName = value
        End Set
    End Property

    Public Property SecrectID() As String
        Get
            Return m_strSecrectID
        End Get
        Set(ByVal value As String)
            m_strSecrectID = value
        End Set
    End Property


    Public ReadOnly Property EPI_MASTERCODE() As String
        Get
            Return m_lngMASTERCODE.ToString
        End Get
    End Property

    Public ReadOnly Property EPI_ReleasedLicenseName() As String
        Get
            Return m_strLicenseText
        End Get
    End Property

    Public ReadOnly Property Actived() As Boolean
        Get
            Return m_blnActive
        End Get
    End Property

    Public ReadOnly Property SystemFailure() As Boolean
        Get
            Return m_blnSystemFailure
        End Get
    End Property


    Public ReadOnly Property SoftwareReg() As Microsoft.Win32.RegistryKey
        Get
            Return m_regSoftware
        End Get
    End Property

    Public ReadOnly Property CompanyReg() As Microsoft.Win32.RegistryKey
        Get
            Return m_regCompany
        End Get
    End Property

    Public ReadOnly Property ProductReg() As Microsoft.Win32.RegistryKey
        Get
            Return m_regProduct
        End Get
    End Property

    Public ReadOnly Property SecrectReg() As Microsoft.Win32.RegistryKey
        Get
            Return m_regSecrectReg
        End Get
    End Property

    ''' <summary>
    ''' Recomputed on each read from the current licence text, so it follows any change that
    ''' ReadLicenseFile makes.
    ''' </summary>
    Public ReadOnly Property ReleasedLicenseCode() As Long
        Get
            Return StringToLong(m_strLicenseText)
        End Get
    End Property

    Public ReadOnly Property InstalledDateCode() As Long
        Get
            Return m_lngInstalledDateCode
        End Get
    End Property

    Public ReadOnly Property ActivationCode() As Long
        Get
            Return m_lngActivationCode
        End Get
    End Property

    Public ReadOnly Property InstallationCode() As Long
        Get
            Return m_lngInstallationCode
        End Get
    End Property

    Public ReadOnly Property WindowsCode() As Long
        Get
            Return m_lngWindowsCode
        End Get
    End Property

    Public ReadOnly Property RandomCode() As Long
        Get
            Return m_lngRandomCode
        End Get
    End Property

    Public ReadOnly Property ObviroSimpleReg() As clsObviroSimpleReg
        Get
            Return Me
        End Get
    End Property


    ''' <summary>
    ''' Sets the default key names, picks a licence file next to the executing assembly, verifies
    ''' it, and opens HKLM\SOFTWARE read-only. A failure at any step is shown to the user and
    ''' recorded in m_blnSystemFailure instead of being thrown.
    ''' </summary>
    Public Sub InitializeAll()
        Try
            m_strCompnayName = "OBVIRO"
            m_strProductName = "OBVIRO"
            m_strSecrectRegName = "ESC"
            m_strSecrectID = "OBVIRO_ID"
            m_blnActive = False

            Dim strSourcePath As String
            Dim strELFs() As String

            strSourcePath = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)

            Dim strLicenseFile As String
            ' This fixed file name is used only when the folder holds no .elf file at all.
            strLicenseFile = strSourcePath & "\" & "Obviro.elf"

            ' Any .elf file in the folder takes precedence over the default name. When there are
            ' several, the first one returned by Directory.GetFiles is used.
            strELFs = Directory.GetFiles(strSourcePath, "*.elf")
            If strELFs.Length > 0 Then
                strLicenseFile = strELFs(0)
            End If


            ' ReadLicenseFile returns False for a missing, short or unverified file, so each of
            ' these cases marks the object as a system failure.
            m_blnSystemFailure = Not ReadLicenseFile(strLicenseFile)

            m_regSoftware = Registry.LocalMachine.OpenSubKey("SOFTWARE")
        Catch ex As Exception
            MsgBox("ERROR @ [SUB_InitializeAll]" & vbNewLine & Err.Description _
                                & vbNewLine & "Windows Vista and Windows 7 Users, please notice: You must run this program as system administrator. " & vbNewLine & _
                                "You may turn the UAC (User Account Control) off to save the hassles.")
            m_blnSystemFailure = True
        End Try
    End Sub

    ''' <summary>
    ''' Opens or creates company, product and secret keys, one level at a time. Each level is first
    ''' probed read-only; the parent is reopened writable only when the child has to be created.
    ''' strErrorCode records the last step reached, so the error message shows where a permission or
    ''' path problem happened.
    ''' </summary>
    Public Function SetRegGeneral() As Boolean
        Dim strErrorCode As String = "N/A"
        Try
            strErrorCode = m_strCompnayName
            If m_regSoftware.OpenSubKey(m_strCompnayName) Is Nothing Then
                strErrorCode &= " open m_regSoftware as TRUE "
                ' CreateSubKey needs a writable parent. The read-only handle from InitializeAll is
                ' therefore replaced here, and later calls on m_regSoftware use the writable
                ' handle.
                m_regSoftware = Registry.LocalMachine.OpenSubKey("SOFTWARE", True)

                strErrorCode &= " Create m_regCompany "
                m_regCompany = m_regSoftware.CreateSubKey(m_strCompnayName)
            Else
                strErrorCode &= " open m_regCompany as False "
                ' When the key already exists, the handle stays read-only. Writes then depend on
                ' TurnRegsOn_EPI reopening it.
                m_regCompany = m_regSoftware.OpenSubKey(m_strCompnayName)
            End If

            strErrorCode = m_strProductName
            If m_regCompany.OpenSubKey(m_strProductName) Is Nothing Then
                strErrorCode &= " open m_regCompany as TRUE "
                ' The company key is reopened writable from m_regSoftware so that the product key
                ' can be created under it.
                m_regCompany = m_regSoftware.OpenSubKey(m_strCompnayName, True)

                strErrorCode &= " Create m_strProductName "
                m_regProduct = m_regCompany.CreateSubKey(m_strProductName)
            Else
                strErrorCode &= " open m_regCompany as False "
                m_regProduct = m_regCompany.OpenSubKey(m_strProductName)
            End If

            strErrorCode = " open sysRegTemp As False "
            Dim strSysRegTemp As RegistryKey = _
            Registry.LocalMachine.OpenSubKey("SYSTEM\CurrentControlSet\Control")

            strErrorCode = "ControlSet"

            ' The secret key follows the same probe-then-create pattern under the system Control
            ' key.
            If strSysRegTemp.OpenSubKey(m_strSecrectRegName) Is Nothing Then
                strErrorCode &= " ControlSet open_True "
                strSysRegTemp = _
            Registry.LocalMachine.OpenSubKey("SYSTEM\CurrentControlSet\Control", True)

                strErrorCode &= " ControlSet CreateSubKey"
                m_regSecrectReg = strSysRegTemp.CreateSubKey(m_strSecrectRegName)
            Else
                strErrorCode &= " m_regSecrectReg open_False "
                ' An existing secret key is opened read-only here. TurnRegsOn_ESC is what reopens
                ' it for writing.
                m_regSecrectReg = strSysRegTemp.OpenSubKey(m_strSecrectRegName)
            End If

            Return True
        Catch ex As Exception
            MsgBox("ERROR @ [SUB_SetRegGeneral]" & vbNewLine & Err.Description & vbNewLine & _
                                                    strErrorCode)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Opens the three keys without creating them. OpenSubKey returns Nothing for a missing key. A
    ''' missing company key therefore makes the next line throw, which returns False. A missing
    ''' secret key leaves m_regSecrectReg as Nothing and still returns True.
    ''' </summary>
    Public Function OpenRegGeneralAsReadonly() As Boolean
        Try
            m_regCompany = m_regSoftware.OpenSubKey(m_strCompnayName)
            m_regProduct = m_regCompany.OpenSubKey(m_strProductName)

            Dim strSysRegTemp As RegistryKey = _
            Registry.LocalMachine.OpenSubKey("SYSTEM\CurrentControlSet\Control")

            m_regSecrectReg = strSysRegTemp.OpenSubKey(m_strSecrectRegName)

            Return True
        Catch ex As Exception
            MsgBox("ERROR @ [SUB_OpenRegGeneral]" & vbNewLine & Err.Description)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' First-run setup. A non-empty WindowsID value under the product key means setup already
    ''' happened, and the method returns True without touching anything. Otherwise it stores the
    ''' Windows ProductId, the noise values, PRODUCT_CODE and the encoded install date. It needs
    ''' m_regProduct set by SetRegGeneral, and needs m_regSecrectReg to be writable.
    ''' </summary>
    Public Function SimpleSystemRegistrationSetupAndCheckout() As Boolean

        ' Opened relative to m_regSoftware, so this is HKLM\SOFTWARE\Microsoft\Windows
        ' NT\CurrentVersion.
        Dim regCurrentVersion As RegistryKey = m_regSoftware.OpenSubKey("Microsoft\Windows NT\CurrentVersion")

        Dim strWindowsCode As String = ""
        Dim strWindowsID As String = ""

        'Checking windows id
        'here we have to try two times since it takes time for window to collect the windwos id.
        Try
            strWindowsID = CStr(m_regProduct.GetValue("WindowsID", "N/A"))
            If strWindowsID = "N/A" OrElse Len(strWindowsID) = 0 Then
                strWindowsCode = CStr(regCurrentVersion.GetValue("ProductId", "N/A"))
                If strWindowsCode = "N/A" OrElse Len(strWindowsCode) = 0 Then
                    Try
                        ' When ProductId is missing, WowReg.exe from the application base
                        ' directory is started to supply it. The process is not awaited; the
                        ' one-second sleep below is the only wait.
                        Dim strWowRegFullPath As String = Path.GetDirectoryName(AppDomain.CurrentDomain.BaseDirectory) & "\WowReg.exe"
                        If File.Exists(strWowRegFullPath) Then
                            System.Diagnostics.Process.Start(strWowRegFullPath)
                        Else
                            MsgBox("System file is missig: " & vbNewLine & strWowRegFullPath)
                            Return False
                        End If
                    Catch ex As Exception
                        MsgBox(m_strProductName & " only works on Windows NT/2000/XP/Vista/7." & vbNewLine & _
                               Err.Description)
                        Return False
                    End Try
                End If
                Thread.Sleep(1000)

                ' The value is read a second time after the pause. If it is still missing or
                ' empty, setup stops before anything is written.
                strWindowsCode = CStr(regCurrentVersion.GetValue("ProductId", "N/A"))
                If strWindowsCode = "N/A" OrElse Len(strWindowsCode) = 0 Then
                    MsgBox(m_strProductName & " only works on Windows NT/2000/XP/Vista/7." & vbNewLine & _
                           "Could not collect ProductID.")
                    Return False
                End If

                ' Writable handles are needed before PreSetSimpleRegs and MakeNoise can store
                ' values.
                If Not TurnRegsOn_EPI() Then Return False

                ' Writing WindowsID here is what makes later calls skip the setup block.
                PreSetSimpleRegs(strWindowsCode)

                ' Fills _01 to _09 with random values. _07 becomes the random code that
                ' ReadCriticalRegs later requires to be non-zero.
                MakeNoise()

                'Key #6 encoded as license version
                Me.SecrectReg.SetValue("PRODUCT_CODE", CType(Me.ReleasedLicenseCode, Object))

                ' Stores today's day count since RELEASEDDATE, encrypted, as PIDC under the secret
                ' key.
                InitializeEncodedInstallationDateCode()

            End If

            Return True

        Catch ex As Exception
            MsgBox("System Error @ [FUNCTION_SimpleSystemRegistrationSetupAndCheckout]" & vbNewLine & Err.Description)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Sets the trial licence text and master code first, so any early return leaves those values
    ''' in place. The file holds an 8-character key in plain text followed by ciphertext. Once
    ''' decrypted, the first 8 characters form a digit table and the rest are data; the digits must
    ''' spell the key from the data. Only then are the licence text and master code replaced.
    ''' </summary>
    Private Function ReadLicenseFile(ByVal strGivenElfPath As String) As Boolean
        Dim strELFFile As String = ""
        Try
            Dim strKey1 As String
            Dim intCodeTable As Integer
            Dim intDataBody As Integer
            Dim strDeCodeOutput As String
            Dim strTheElfFile As String
            Dim strCodeTable As String
            Dim strLicenseBodyData As String

            'PRODUCT_CODE_Std
            m_strLicenseText = "stdTrial"
            m_lngMASTERCODE = 433933732258750946

            ' A missing file brings up frmOpenELF. If the user picks nothing, a default file is
            ' written at the expected path, using the trial key, and that file is read instead.
            If Not File.Exists(strGivenElfPath) Then
                Dim frmSLF As New frmOpenELF
                frmSLF.ShowDialog()
                If Len(frmSLF.SelectedELFPath) = 0 Then
                    If Not CreateDefaultELF(strGivenElfPath) Then
                        Return False
                    End If
                    strELFFile = strGivenElfPath
                Else
                    strELFFile = frmSLF.SelectedELFPath
                End If
            Else
                strELFFile = strGivenElfPath
            End If

            Dim aFileReader As System.IO.StreamReader
            aFileReader = New System.IO.StreamReader(strELFFile)
            strTheElfFile = aFileReader.ReadToEnd
            aFileReader.Close()

            ' Eight or fewer characters cannot hold both the key and any ciphertext.
            If Len(strTheElfFile) <= 8 Then Return False

            strKey1 = Mid(strTheElfFile, 1, 8)
            Dim strLicenseFileBody As String = Mid(strTheElfFile, 9)

            ' The plain-text prefix is itself the decryption key for the rest of the file.
            Dim objKetOne As New clsEncryption(strKey1)

            Dim strLicenseCodeTableAndData As String = ""
            If Not objKetOne.DecryptData(strLicenseFileBody, strLicenseCodeTableAndData, "strKey: " & strKey1 & " License File: " & strELFFile) Then Return False


            strCodeTable = Mid(strLicenseCodeTableAndData, 1, 8)
            strLicenseBodyData = Mid(strLicenseCodeTableAndData, 9)

            strDeCodeOutput = ""
            ' Digit i selects a character inside the i-th 8-character block of the data, at
            ' position (i-1)*8+digit. For example, a table starting "31" takes data character 3,
            ' then character 8+1=9. A non-digit in the table makes CInt throw, which is reported
            ' by the catch.
            For intCodeTable = 1 To 8
                intDataBody = CInt(Mid(strCodeTable, intCodeTable, 1))
                strDeCodeOutput &= Mid(strLicenseBodyData, ((intCodeTable - 1) * 8 + intDataBody), 1)
            Next

            ' The comparison ignores case, so the decoded text only has to match the key letter
            ' for letter.
            If strDeCodeOutput.ToLower = strKey1.ToLower Then
                ' Version: Obviro Simple Vitals v2.0
                m_strLicenseText = strKey1
                m_lngMASTERCODE = 867867464517501891

                ' A file that the user picked elsewhere is copied to the expected path, so that
                ' the next start finds it without the dialog.
                If Not File.Exists(strGivenElfPath) Then
                    File.Copy(strELFFile, strGivenElfPath, True)
                End If

                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MsgBox("System Error @ [FUNCTION_ReadLicenseFile]" & vbNewLine & Err.Description)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes a licence file keyed with the current licence text. The file is that key followed by
    ''' the encryption, under the same key, of strGivenCode followed by strCodeTable1.
    ''' ReadLicenseFile can then check it like any other licence file.
    ''' </summary>
    Private Function CreateDefaultELF(ByVal strGivenPath As String) As Boolean
        Try
            Dim strKey1 As String = m_strLicenseText
            Dim strCodeTable1 As String = ""
            Dim strGivenCode As String = ""

            Dim objCode As New clsEncryption
            If Not objCode.Make64RandomNumberAndLetterWithAssigned8BitsKey(strCodeTable1, strKey1, strGivenCode) Then Return False

            Dim objDecode As New clsEncryption(strKey1)
            Dim strLicenseFileDataFirstHalf As String = ""

            If Not (objDecode.EncryptData(strGivenCode & strCodeTable1, strLicenseFileDataFirstHalf)) Then Return False

            My.Computer.FileSystem.WriteAllText(strGivenPath, strKey1 & strLicenseFileDataFirstHalf, False)

            Return True
        Catch ex As Exception
            MsgBox("System Error @ [FUNCTION_CreateDefaultELF]" & vbNewLine & Err.Description)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Loads the stored codes, including _05, and sets m_blnActive when the licence code plus the
    ''' installation code plus the activation code equals the master code. For example, with master
    ''' 1000, licence 100 and installation 300, an activation code of 600 activates. m_blnActive is
    ''' only ever set to True here, never cleared.
    ''' </summary>
    Public Function ActivationCodeCheck() As Boolean
        Try
            If Not ReadCriticalRegs(True) Then Return False

            Dim lngTarget As Long = 0
            Dim lngStandard As Long = 0

            '#1
            'Get installation_code = Windows id + Scan code + installed date code

            'Get invisible code: security_code = installation_code * Product_code = secret_code
            '.......or: Activation code = Installation code + Product code

            ''2
            m_lngInstallationCode = m_lngInstalledDateCode + m_lngWindowsCode + m_lngRandomCode
            lngTarget = StringToLong(m_strLicenseText)
            ' VB checks integer overflow, so a sum beyond the Long range throws OverflowException
            ' and ends in the MC001 branch.
            lngStandard = lngTarget + m_lngInstallationCode + m_lngActivationCode

            'STEP #3: active = Compare(master_code, security_code)
            If m_lngMASTERCODE = lngStandard Then m_blnActive = True

            Return True

        Catch Oex As OverflowException

            MsgBox("System falied @ [FUNCTION_ActivationCodeCheck] (Error# MC001)" & vbNewLine & Err.Description)
            Return False
        Catch ex As Exception
            MsgBox("System falied @ [FUNCTION_ActivationCodeCheck] (Error# MC002)" & vbNewLine & Err.Description)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Produces the activation code that makes ActivationCodeCheck succeed on this machine: master
    ''' minus (licence code plus installation code). With the numbers 1000, 100 and 300, it stores
    ''' 600 in _05. The result depends on a fresh random code, so each call yields a different
    ''' installation code and activation code.
    ''' </summary>
    Public Function ClientCreateActivationCode() As Boolean
        Dim lngTarget As Long = 0
        Dim lngStandard As Long = 0

        Try

            '#3
            lngTarget = StringToLong(m_strLicenseText)

            If Not TurnRegsOn_EPI() Then Return False
            ' Runs before ReadCriticalRegs. This way the newly written _07 becomes the random code
            ' used in the sum below, and the old _05 noise is overwritten by the real code at the
            ' end.
            MakeNoise(Len(lngTarget.ToString))

            If Not ReadCriticalRegs(False) Then Return False


            '#2
            m_lngInstallationCode = m_lngInstalledDateCode + m_lngWindowsCode + m_lngRandomCode
            lngStandard = CLng(m_lngMASTERCODE - (lngTarget + m_lngInstallationCode))

            'Write Activation code into registry

            m_regProduct.SetValue(m_strSecrectID & "_05", CType(lngStandard, Object))

            Return True
        Catch ex As Exception
            MsgBox("System falied @ [FUNCTION_ClientCreateActivationCode]" & vbNewLine & Err.Description)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Loads the random code, the optional activation code, the date code and the Windows code. The
    ''' caller's sum depends on each of them. A zero or empty required value stops with error CR001
    ''' and returns False.
    ''' </summary>
    Private Function ReadCriticalRegs(ByVal blnGivenCheckActivationCode As Boolean) As Boolean
        Try
            Dim lngTarget As Long
            Dim lngStandard As Long
            Dim strWindowsCode As String = ""
            Dim intCharIndex As Integer
            Dim strWindowsID As String = ""

            lngStandard = CLng(m_regProduct.GetValue(m_strSecrectID & "_07", 0))
            strWindowsCode = CStr(m_regProduct.GetValue("WindowsID", "N/A"))
            ' GetValue falls back to "N/A" when WindowsID is missing, so an absent value passes
            ' this length test. It then fails later, when no digits can be parsed.
            If lngStandard = 0 OrElse Len(strWindowsCode) = 0 Then
                MsgBox("Fatal system error @ [FUNCTION_ReadCriticalRegs] (Error# CR001), please call customer service.")
                Return False
            End If

            If blnGivenCheckActivationCode Then
                lngTarget = CLng(m_regProduct.GetValue(m_strSecrectID & "_05", 0))

                If lngTarget = 0 Then
                    MsgBox("Fatal system error @ [FUNCTION_ReadCriticalRegs] (Error# CR001), please call customer service.")
                    Return False
                End If

                m_lngActivationCode = lngTarget
            End If

            m_lngRandomCode = lngStandard

            ' The date check also rejects a clock set back before the recorded install day, so
            ' activation depends on the system clock too.
            If Not ReadEncodedInstallationDateCode() Then Return False

            ' For an OEM-style ID, the Windows code is characters 1 to 3 followed by characters 11
            ' to 17. For example, "12345-OEM-1234567-12345" gives 1231234567.
            If Mid(strWindowsCode, 7, 3).ToUpper = "OEM".ToUpper Then
                Dim tempString As String
                tempString = Mid(strWindowsCode, 1, 3).ToString & Mid(strWindowsCode, 11, 7).ToUpper
                m_lngWindowsCode = CLng(tempString)
            ElseIf Mid(strWindowsCode, 10, 1) = "-" Then
                Dim tempString As String
                tempString = Mid(strWindowsCode, 7, 3).ToString & Mid(strWindowsCode, 11, 7).ToString
                m_lngWindowsCode = CLng(tempString)
            Else
                'WindowsID = "75982-568-7653037-23417"
                For intCharIndex = 1 To Len(strWindowsCode) - 1
                    ' Any other format keeps at most the first 10 digits, taken from every
                    ' character except the last. An ID with no digits leaves an empty string, and
                    ' CLng then throws into the catch.
                    If IsNumeric(Mid(strWindowsCode, intCharIndex, 1)) And Len(strWindowsID) < 10 Then
                        strWindowsID = strWindowsID & Mid(strWindowsCode, intCharIndex, 1)
                    End If
                Next
                m_lngWindowsCode = CLng(strWindowsID)
            End If

            Return True
        Catch Ex As Exception
            MsgBox("Fatal system error @ [FUNCTION_ReadCriticalRegs] (Error# CR001)" & vbNewLine & Err.Description)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Overwrites all nine slots _01 to _09 with values from about 1 to 10^10, including the
    ''' activation slot _05 and the random-code slot _07. Errors are only shown to the user; the
    ''' caller is not told.
    ''' </summary>
    Public Sub MakeNoise()
        'Turn on 9 registry for noise
        Dim intIndex As Integer
        Dim lngKeys(8) As Long
        Try
            ' Seeds Rnd from the system timer, so each run gives different values.
            Randomize()

            'Write noise number into registry

            For intIndex = 0 To 8
                lngKeys(intIndex) = CLng(10000000000 * Rnd() + 1)
            Next

            m_regProduct.SetValue(m_strSecrectID & "_01", CType(lngKeys(0), Object))
            m_regProduct.SetValue(m_strSecrectID & "_02", CType(lngKeys(1), Object))
            m_regProduct.SetValue(m_strSecrectID & "_03", CType(lngKeys(2), Object))
            m_regProduct.SetValue(m_strSecrectID & "_04", CType(lngKeys(3), Object))
            m_regProduct.SetValue(m_strSecrectID & "_05", CType(lngKeys(4), Object))
            m_regProduct.SetValue(m_strSecrectID & "_06", CType(lngKeys(5), Object))
            m_regProduct.SetValue(m_strSecrectID & "_07", CType(lngKeys(6), Object))
            m_regProduct.SetValue(m_strSecrectID & "_08", CType(lngKeys(7), Object))
            m_regProduct.SetValue(m_strSecrectID & "_09", CType(lngKeys(8), Object))

        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub


    ''' <summary>
    ''' The same as MakeNoise(), except that the upper bound grows to intGivenLength nines when that
    ''' exceeds 9999999999. For example, a length of 12 gives 999999999999. A length of 19 or more
    ''' makes CLng overflow, and then no values are written.
    ''' </summary>
    Public Sub MakeNoise(ByVal intGivenLength As Integer)
        'Turn on 9 registry for noise
        Dim intIndex As Integer
        Dim lngKeys(8) As Long
        Try
            Randomize()

            'Write noise number into registry

            Dim lngMaxNumber As Long = 9999999999
            Dim strMaxNumber As String = ""
            For intIndex = 1 To intGivenLength
                strMaxNumber &= "9"
            Next
            If lngMaxNumber < CLng(strMaxNumber) Then lngMaxNumber = CLng(strMaxNumber)

            For intIndex = 0 To 8
                ' Slots _05 and _07 are always positive, so the random code read from _07 is never
                ' zero. The other seven slots get a random sign.
                If intIndex = 4 Or intIndex = 6 Then
                    lngKeys(intIndex) = CLng(lngMaxNumber * Rnd() + 1)
                Else
                    If Rnd() >= 0.5 Then
                        lngKeys(intIndex) = CLng(lngMaxNumber * Rnd() + 1)
                    Else
                        lngKeys(intIndex) = CLng(lngMaxNumber * Rnd() + 1) * -1
                    End If
                End If
            Next

            m_regProduct.SetValue(m_strSecrectID & "_01", CType(lngKeys(0), Object))
            m_regProduct.SetValue(m_strSecrectID & "_02", CType(lngKeys(1), Object))
            m_regProduct.SetValue(m_strSecrectID & "_03", CType(lngKeys(2), Object))
            m_regProduct.SetValue(m_strSecrectID & "_04", CType(lngKeys(3), Object))
            m_regProduct.SetValue(m_strSecrectID & "_05", CType(lngKeys(4), Object))
            m_regProduct.SetValue(m_strSecrectID & "_06", CType(lngKeys(5), Object))
            m_regProduct.SetValue(m_strSecrectID & "_07", CType(lngKeys(6), Object))
            m_regProduct.SetValue(m_strSecrectID & "_08", CType(lngKeys(7), Object))
            m_regProduct.SetValue(m_strSecrectID & "_09", CType(lngKeys(8), Object))

        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub


    ''' <summary>
    ''' WindowsID is the value whose presence marks setup as done, and the value that
    ''' ReadCriticalRegs parses into the Windows code. Failures are only shown to the user, so setup
    ''' continues without it.
    ''' </summary>
    Public Sub PreSetSimpleRegs(ByVal strGivenID As String)
        Try
            m_regProduct.SetValue("_Warning", CType("System critical information, please don't change.", Object))
            m_regProduct.SetValue("WindowsID", CType(strGivenID, Object))
        Catch ex As Exception
            MsgBox("System failed @ [SUB_PreSetSimpleRegs]" & vbNewLine & Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' The day count is encrypted with the licence name as key and stored as PIDC in the secret
    ''' key. The field is updated only after a successful encryption and write.
    ''' </summary>
    Public Function WriteEncodedInstallationDateCode(ByVal strGivenCode As String) As Boolean
        Try
            Dim objEnc As New clsEncryption(EPI_ReleasedLicenseName.ToString)
            Dim strOutput As String = ""

            If objEnc.EncryptData(strGivenCode, strOutput) Then
                Me.SecrectReg.SetValue("PIDC", CType(strOutput, Object))
                m_lngInstalledDateCode = CLng(strGivenCode)
                Return True
            End If

            Return False
        Catch ex As Exception
            MsgBox("System Error @ [FUNCTION_WriteEncodedInstallationDateCode]" & vbNewLine & Err.Description)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Decrypts PIDC with the licence name and loads it as the installation date code. It rejects a
    ''' value later than today's day count since RELEASEDDATE: for example, a stored 500 against a
    ''' current 400 means the clock was set back. strErrorStep tells the catch which step failed.
    ''' </summary>
    Public Function ReadEncodedInstallationDateCode() As Boolean
        Dim strErrorStep As String = "N/A"
        Try
            strErrorStep = "Step 0:  "
            Dim objEnc As New clsEncryption(EPI_ReleasedLicenseName.ToString)
            strErrorStep = "Step 1 - PIDC:  "
            Dim strOutput As String = ""
            Dim strInput As String = "N/A"
            ' If PIDC is absent, GetValue returns Nothing and ToString throws, so that case ends
            ' in the catch with the step text. The "N/A" test below matches only a stored literal.
            strInput = Me.SecrectReg.GetValue("PIDC").ToString
            If strInput = "N/A" Then
                MsgBox("STOP, System Clock Error. (Error#: H002)")
                Return False
            End If
            strErrorStep = "Step 2 - DecryptData:  "
            If objEnc.DecryptData(strInput, strOutput, " -- ReadEncodedInstallationDateCode: " & strErrorStep & EPI_ReleasedLicenseName.ToString) Then
                m_lngInstalledDateCode = CLng(strOutput)


                'Version: Obviro Simple Vitals v2.0, anti time changes
                'Compare with the current date, in case the system time is changed
                'Can only revent before RELEASEDDATE and after Now.
                If InstalledDateCode > DateDiff(DateInterval.Day, RELEASEDDATE, Now) Then
                    MsgBox("STOP, System Clock Error. (Error#: H002)")
                    Return False
                Else
                    Return True
                End If

            Else
                Return False
            End If
        Catch ex As Exception
            MsgBox("System Error @ [SUB_ReadEncodedInstallationDateCode]" _
                   & vbNewLine & Err.Description & vbNewLine & strErrorStep)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' DateDiff counts whole days from RELEASEDDATE to now. The count is kept in memory first, then
    ''' written encrypted through WriteEncodedInstallationDateCode.
    ''' </summary>
    Public Function InitializeEncodedInstallationDateCode() As Boolean
        Try
            m_lngInstalledDateCode = DateDiff(DateInterval.Day, RELEASEDDATE, Now)
            Return WriteEncodedInstallationDateCode(m_lngInstalledDateCode.ToString)
        Catch ex As Exception
            MsgBox("System Error @ [SUB_InitializeEncodedInstallationDateCode] with Error# IEIDC001" & vbNewLine & Err.Description)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Checks that each input to the activation sum is present and non-zero. It fills the
    ''' installation code only when it is still zero, so this should follow ReadCriticalRegs. When
    ''' an exception is caught, the function falls off its end and returns the default False.
    ''' </summary>
    Public Function SelfLicenseReadyChecking() As Boolean
        Try
            If EPI_ReleasedLicenseName Is Nothing OrElse Len(EPI_ReleasedLicenseName) = 0 _
                         OrElse ReleasedLicenseCode = 0 Then
                MsgBox("Invalid LicenseKey")
                Return False
            End If

            ' EPI_MASTERCODE is the string form of a Long, so this test cannot fail.
            If EPI_MASTERCODE Is Nothing Or Len(EPI_MASTERCODE) = 0 Then
                MsgBox("Invalid Master Code")
                Return False
            End If

            If m_lngInstalledDateCode = 0 Then
                MsgBox("Invalid InstallDate Code")
                Return False
            End If

            If m_lngWindowsCode = 0 Then
                MsgBox("Invalid Windows_Code")
                Return False
            End If

            If m_lngRandomCode = 0 Then

                MsgBox("Invalid Random_Code")
                Return False
            End If

            If m_lngInstallationCode = 0 Then
                m_lngInstallationCode = m_lngInstalledDateCode + m_lngWindowsCode + m_lngRandomCode
            End If

            Return True

        Catch ex As Exception
            MsgBox("System Error @ [Function_SelfLicenseReadyChecking]" & vbNewLine & Err.Description)
        End Try
    End Function


    ''' <summary>
    ''' Reopens the company and product keys writable from m_regSoftware. This needs administrator
    ''' rights, and needs both keys to exist already; a missing company key throws and returns
    ''' False.
    ''' </summary>
    Public Function TurnRegsOn_EPI() As Boolean
        Try
            If Not UserIsAdmin() Then
                MsgBox("Must run with administrator privileges. ")
                Return False
            End If

            m_regCompany = m_regSoftware.OpenSubKey(m_strCompnayName, True)
            m_regProduct = m_regCompany.OpenSubKey(m_strProductName, True)

            Return True
        Catch ex As Exception
            MsgBox("Errors in set up registries ON." & vbNewLine & Err.Description)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reopens the secret key writable. A missing key leaves m_regSecrectReg as Nothing, yet the
    ''' function still returns True.
    ''' </summary>
    Public Function TurnRegsOn_ESC() As Boolean
        Try
            If Not UserIsAdmin() Then
                MsgBox("Must run with administrator privileges. ")
                Return False
            End If

            m_regSecrectReg = Registry.LocalMachine.OpenSubKey("SYSTEM\CurrentControlSet\Control").OpenSubKey(m_strSecrectRegName, True)

            Return True
        Catch ex As Exception
            MsgBox("Errors in set up more registries ON." & vbNewLine & Err.Description)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns true if the current user is an Administrator, false otherwise
    ''' </summary>
    Public Function UserIsAdmin() As Boolean
        Try
            ' Any exception from the role lookup is treated as not being an administrator.
            Return My.User.IsInRole(ApplicationServices.BuiltInRole.Administrator)
        Catch
            Return False
        End Try
    End Function

End Class
