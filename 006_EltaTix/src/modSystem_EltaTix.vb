Option Compare Text
Option Infer Off
Option Strict Off
Option Explicit On
Imports System.Windows.Forms

''' <summary>
''' Builds and reads the two license-activation files and sets up the download list for templates
''' and help. GetWebSetting resolves the web addresses while the module's fields initialize.
''' CreateARF writes a request file holding six length-prefixed codes, encrypted with the license
''' name, and ReadARF decodes it into an activation-code object. CreateEACFile derives an activation
''' code from the master code, the license key and the installation code, hides it in a keyed
''' layout, and encrypts it into an .eac file that ReadEAC unpacks. StringToLong and
''' MakeStandardLength are shared helpers, so both sides of each file pair must keep the same field
''' order, the same two-digit length prefixes and the same 8-character license-name header.
''' </summary>
Module modSystem_EltaTix

    ''' <summary>
    ''' Module fields initialize in the order they are written, so this call runs on first use of
    ''' the module, before g_strWebNews is built from its result.
    ''' </summary>
    Public g_strWebDownloadUrl As String = GetWebSetting("EltaTix_WebDownloadUrl", "http://downloads.vendor.example/z01/_downloads/")
    ''' <summary>
    ''' Always follows the resolved download base, so overriding EltaTix_WebDownloadUrl moves the
    ''' news feed with it.
    ''' </summary>
    Public g_strWebNews As String = g_strWebDownloadUrl & "WebNews.xml"
    Public g_strInternetCheckUrl As String = GetWebSetting("EltaTix_InternetCheckUrl", "http://www.google.com")
    Public g_strObviroSiteUrl As String = "http://www.vendor.example"
    Public g_strSupportEmail As String = "support@vendor.example"

    ''' <summary>
    ''' Only this license-server address can be overridden; the plain HTTP one below is fixed.
    ''' </summary>
    Public g_strObviroSecureLicenseServerSiteUrl As String = GetWebSetting("EltaTix_SecureLicenseServerSiteUrl", "https://www.vendor.example:444/LicenseServer/binSSL/")
    Public g_strObviroLicenseServerSiteUrl As String = "http://www.vendor.example/LicenseServer/"

    ''' <summary>
    ''' A web address the host program's .config (appSettings) or the environment may set, so that
    ''' downloads and checks can go to a server on this machine; otherwise the given default.
    ''' </summary>
    Private Function GetWebSetting(ByVal strGivenName As String, ByVal strGivenDefault As String) As String
        ' AppSettings returns Nothing for a missing key, and VB's Len(Nothing) is 0, so both a
        ' missing key and an empty value fall through to the environment.
        Dim strValue As String = System.Configuration.ConfigurationManager.AppSettings(strGivenName)
        ' The environment is consulted only when the config file gives nothing, so a config entry
        ' wins over an environment variable of the same name.
        If Len(strValue) = 0 Then strValue = Environment.GetEnvironmentVariable(strGivenName)
        ' An unset or empty environment variable yields the caller's default.
        If Len(strValue) = 0 Then Return strGivenDefault
        Return strValue
    End Function

    '///////////////////////////////////////////////////////////////////////////////////////////////////////////////
    'EAC File
    '///////////////////////////////////////////////////////////////////////////////////////////////////////////////
    Public Function CreateEACFile(ByVal strGivenLicenseKey As String, ByVal strGivenInstallationCode As String, ByVal strGivenMasterCode As String, ByRef strReturnActivationCode As String, ByVal strGivenEACFolder As String, ByRef strReturnEACFilePath As String) As Boolean
        'ValiTest5 or later only - use MasterCode

        strReturnActivationCode = "" 'return value
        ' Both ByRef outputs are cleared first, so on every False return the caller sees empty
        ' strings rather than values from an earlier call.
        strReturnEACFilePath = "" 'return value

        ' Any exception below, including CLng failing on a non-numeric master or installation
        ' code, is caught at the end, shown in a message box and turned into False.
        Try
            '*********************************************************************
            '0. check value
            '*********************************************************************
            If strGivenLicenseKey Is Nothing OrElse Len(strGivenLicenseKey) = 0 Then
                MsgBox("Invalid LicenseKey", MsgBoxStyle.OkOnly)
                Return False
            End If

            If strGivenInstallationCode Is Nothing OrElse Len(strGivenInstallationCode) = 0 Then
                MsgBox("Invalid Installation Code", MsgBoxStyle.OkOnly)
                Return False
            End If

            If strGivenMasterCode Is Nothing OrElse Len(strGivenMasterCode) = 0 Then
                MsgBox("Invalid Master Code", MsgBoxStyle.OkOnly)
                Return False
            End If

            If strGivenEACFolder Is Nothing OrElse Len(strGivenEACFolder) = 0 Then
                MsgBox("Invalid EAC Folder", MsgBoxStyle.OkOnly)
                Return False
            Else
                ' A missing folder is created here, so callers may pass a path that does not exist
                ' yet; only a failed creation stops the method.
                If Not System.IO.Directory.Exists(strGivenEACFolder) Then
                    'create one
                    Try
                        System.IO.Directory.CreateDirectory(strGivenEACFolder)
                    Catch exp As Exception
                        MsgBox("Could not create EAC Folder", MsgBoxStyle.OkOnly)
                        Return False
                    End Try
                End If
            End If
            '*********************************************************************
            '1. get activation code
            '*********************************************************************
            strReturnActivationCode = (CLng(strGivenMasterCode) - StringToLong(strGivenLicenseKey) - CLng(strGivenInstallationCode)).ToString

            '*********************************************************************
            '2. generate relation table keys and encrypt activation code
            '*********************************************************************
            Dim objEncryption01 As New clsEncryption
            ' strReturnActivationCode now holds master code minus StringToLong(license key) minus
            ' installation code. For example, master "5000000000", key "AB" (3233) and
            ' installation "1000" give "4999995767".
            Dim strSavedLetterKey As String = ""
            Dim strSavedNumberKey As String = ""
            ' The first helper has no key and only fills the number key and the letter key for
            ' this activation code through its ByRef arguments; a False return leaves
            ' strReturnActivationCode filled but writes no file.
            If Not objEncryption01.MakeRandomNumberAndLetterWithAssignedKeyPosition(strReturnActivationCode, strSavedLetterKey, strSavedNumberKey) Then
                Return False
            End If
            ' Layout before encryption: a two-digit length, then the number key, then the letter
            ' key. ReadEAC reads that length as the number-key length, so the number key must have
            ' one digit per activation-code character.
            Dim strBeforeEncryption As String = MakeStandardLength(strReturnActivationCode) & strSavedNumberKey & strSavedLetterKey

            '*********************************************************************
            '3. encrypt activation code
            '*********************************************************************
            Dim strAfterEncryption As String = ""
            ' This second instance is keyed with the license key, and ReadEAC rebuilds the same
            ' key from the file's first 8 characters to decrypt.
            Dim objEncryption02 As New clsEncryption(strGivenLicenseKey)
            If Not objEncryption02.EncryptData(strBeforeEncryption, strAfterEncryption) Then
                Return False
            End If

            '*********************************************************************
            '4. build string structure and save EAC file
            '*********************************************************************
            Dim strEacFileString As String = strGivenLicenseKey & strAfterEncryption
            ' The file name is the license key, and the content starts with it in clear text.
            ' ReadEAC splits off exactly 8 characters, so a file round-trips only for an
            ' 8-character license key.
            strReturnEACFilePath = strGivenEACFolder & "\" & strGivenLicenseKey & ".eac"
            ' Append is False, so an existing .eac for the same key is overwritten.
            My.Computer.FileSystem.WriteAllText(strReturnEACFilePath, strEacFileString, False)

            '*********************************************************************
            '5. end
            '*********************************************************************
            Return True
        Catch ex As Exception
            MsgBox(Err.Description & vbCrLf & "Please try again", MsgBoxStyle.OkOnly)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reverses CreateEACFile: it decrypts with the key stored in the file's first 8 characters,
    ''' then picks one character per digit of the number key out of the letter key. The result is
    ''' returned through strReturnActivationCode, which is cleared first and stays empty on any
    ''' failure.
    ''' </summary>
    Public Function ReadEAC(ByVal strGivenEACPath As String, ByRef strReturnActivationCode As String) As Boolean
        'ValiTest5 or later only - use MasterCode
        strReturnActivationCode = ""

        Try
            '*********************************************************************
            'check value 
            '*********************************************************************
            If strGivenEACPath Is Nothing OrElse Len(strGivenEACPath) = 0 OrElse Not System.IO.File.Exists(strGivenEACPath) Then
                MsgBox("Invalid EAC file path", MsgBoxStyle.OkOnly)
                Return False
            End If

            '*********************************************************************
            'Get EAC file
            '*********************************************************************
            Dim objReader As System.IO.StreamReader
            ' The reader is closed right after ReadToEnd, and before any parsing that could throw.
            objReader = New System.IO.StreamReader(strGivenEACPath)

            Dim strEacFileString As String = objReader.ReadToEnd()
            objReader.Close()
            ' A file of 18 characters or fewer is rejected, meaning it needs the 8-character key
            ' plus more than 10 characters of cipher text.
            If Len(strEacFileString) <= 18 Then
                MsgBox("Invalid EAC file format", MsgBoxStyle.OkOnly)
                Return False
            End If

            '*********************************************************************
            'Decrypt Activation Code from EAC file
            '*********************************************************************
            Dim strLicenseKey As String = Mid$(strEacFileString, 1, 8)
            ' Everything after the 8-character header is cipher text.
            Dim strEncryptedActivation As String = Mid$(strEacFileString, 9)
            Dim objEncryption01 As New clsEncryption(strLicenseKey)
            Dim strDecryptedActivation As String = ""
            If Not objEncryption01.DecryptData(strEncryptedActivation, strDecryptedActivation, "EAC path: " & strGivenEACPath) Then
                Return False
            End If

            '*********************************************************************
            'Decode to Activation Code
            '*********************************************************************
            Dim nStrSeg1 As Integer = CInt(Mid$(strDecryptedActivation, 1, 2))
            ' The two-digit prefix gives both the activation-code length and the number-key
            ' length. If it is not numeric, CInt throws, and the Catch below reports the error and
            ' returns False.
            Dim strSavedNumberKey As String = Mid$(strDecryptedActivation, 3, nStrSeg1)
            ' The letter key is the rest of the decrypted text, read in blocks of 8 characters,
            ' one block per activation-code character.
            Dim strSavedLetterKey As String = Mid$(strDecryptedActivation, nStrSeg1 + 3)

            Dim n As Integer
            Dim m As Integer
            ' Trace: prefix "02", number key "31", letter key "abXdefghYjklmnop". Digit 3 picks
            ' position 3, giving "X", and digit 1 picks position (2-1)*8+1 = 9, giving "Y", so the
            ' result is "XY".
            For n = 1 To nStrSeg1
                m = CInt(Mid$(strSavedNumberKey, n, 1))
                ' For n = 1, a digit of 0 would ask Mid$ for position 0, which throws and ends in
                ' the Catch. Digits 1 to 8 keep each pick inside its own block.
                strReturnActivationCode = strReturnActivationCode & Mid$(strSavedLetterKey, (n - 1) * 8 + m, 1)
            Next

            '*********************************************************************
            'end
            '*********************************************************************
            Return True
        Catch exp As Exception
            ' Err.Description inside a Catch describes the caught exception, so the message shows
            ' the real cause.
            MsgBox(Err.Description, MsgBoxStyle.OkOnly)
            Return False
        End Try
    End Function


    '///////////////////////////////////////////////////////////////////////////////////////////////////////////////
    'ARF File
    '///////////////////////////////////////////////////////////////////////////////////////////////////////////////
    Public Function CreateARF(ByVal objSimpleReg As clsObviroSimpleReg, ByRef strReturnARFMessage As String, ByVal strGivenEACFolder As String, ByRef strReturnARFFilePath As String, Optional ByRef strRetunrPostMsg As String = "") As Boolean
        'ValiTest5 or later only 

        strReturnARFMessage = "" 'return value
        ' Both ByRef outputs are cleared first, so a False return leaves them empty.
        ' strRetunrPostMsg is set only once encryption has succeeded.
        strReturnARFFilePath = "" 'return value

        Try
            '*********************************************************************
            '0. check license
            '*********************************************************************
            If Not objSimpleReg.SelfLicenseReadyChecking() Then
                ' The license checks run inside objSimpleReg and decide whether a request is built
                ' at all; a False return writes nothing and deletes nothing.
                Return False
            End If

            '*********************************************************************
            '1. encrypt using license
            '*********************************************************************
            Dim strLicName As String = objSimpleReg.EPI_ReleasedLicenseName

            Dim strBeforeEncryption As String = ""

            Dim strData As String = ""
            ' The released license name is the encryption key, and it is also written in clear
            ' text at the start of the ARF so ReadARF can rebuild the key.
            Dim objEncryption As New clsEncryption(strLicName)
            ' Each field is stored as a two-digit length followed by its text. A license code of
            ' 12345 becomes "0512345".
            Dim strDataLength As String = MakeStandardLength(objSimpleReg.ReleasedLicenseCode.ToString)
            Dim strDataContent As String = objSimpleReg.ReleasedLicenseCode.ToString
            strBeforeEncryption = strDataLength & strDataContent

            ' Fields follow in a fixed order: license code, master code, installation code,
            ' installed date code, Windows code, random code. ReadARF reads them back in exactly
            ' this order, so reordering or inserting fields must change both methods together.
            strDataLength = MakeStandardLength(objSimpleReg.EPI_MASTERCODE)
            strDataContent = objSimpleReg.EPI_MASTERCODE
            strBeforeEncryption = strBeforeEncryption & strDataLength & strDataContent

            strDataLength = MakeStandardLength(objSimpleReg.InstallationCode.ToString)
            strDataContent = objSimpleReg.InstallationCode.ToString
            strBeforeEncryption = strBeforeEncryption & strDataLength & strDataContent

            strDataLength = MakeStandardLength(objSimpleReg.InstalledDateCode.ToString)
            strDataContent = objSimpleReg.InstalledDateCode.ToString
            strBeforeEncryption = strBeforeEncryption & strDataLength & strDataContent

            strDataLength = MakeStandardLength(objSimpleReg.WindowsCode.ToString)
            strDataContent = objSimpleReg.WindowsCode.ToString
            strBeforeEncryption = strBeforeEncryption & strDataLength & strDataContent

            strDataLength = MakeStandardLength(objSimpleReg.RandomCode.ToString)
            strDataContent = objSimpleReg.RandomCode.ToString
            strBeforeEncryption = strBeforeEncryption & strDataLength & strDataContent

            ' MakeStandardLength caps the prefix at "99", so the layout only decodes correctly
            ' while each field is under 100 characters.
            If Not objEncryption.EncryptData(strBeforeEncryption, strData) Then
                Return False
            End If

            '*********************************************************************
            '2. Generate Return Message (ARF message)
            '*********************************************************************
            Dim strARFMsg As String = strLicName & strData
            ' The post message and the file content are the same string: the clear-text license
            ' name followed by the cipher text.
            strRetunrPostMsg = strARFMsg

            ' The file name is the license name plus .arf, so a request for the same license
            ' replaces the earlier one.
            strReturnARFFilePath = strGivenEACFolder & "\" & strLicName & ".arf"

            If System.IO.File.Exists(strReturnARFFilePath) Then
                'Remove arf file.
                System.IO.File.Delete(strReturnARFFilePath)
            End If

            '*********************************************************************
            '3. Generate Return Message
            '*********************************************************************
            strReturnARFMessage = " == Post to Server directly == " & vbCrLf & _
                      " Please allow your Internet Browser to open the license server activation site. " & vbCrLf & _
                      vbCrLf & vbCrLf & _
                      " == Activation Request By Email/Phone  == " & vbCrLf & _
                      " License Key: " & strLicName & vbCrLf & _
                      " Install Date Code (V1): " & objSimpleReg.InstalledDateCode.ToString & vbCrLf & _
                      " Windows Code (V2): " & objSimpleReg.WindowsCode.ToString & vbCrLf & _
                      " Random Code (V3): " & objSimpleReg.RandomCode.ToString & vbCrLf & _
                      " Master Code (V4): " & objSimpleReg.EPI_MASTERCODE & vbCrLf & _
                      vbCrLf & _
                      "Please open your email program and paste (Ctrl+V) the contents (they are already copied to your clipboard) and send it to " & g_strSupportEmail & " or call the customer service number to get your activation code. " & vbCrLf & _
                      vbCrLf & vbCrLf & _
                      " == Activation Request File (.arf) Path  == " & vbCrLf & _
                      strReturnARFFilePath & vbCrLf & _
                      vbCrLf & _
                      "Please send the .arf to " & g_strSupportEmail & " "

            ' The clipboard text repeats the email/phone and file-path parts of the user message
            ' but leaves out the direct-post section.
            Dim strClipboardMsg As String = " == Activation Request By Email/Phone  == " & vbCrLf & _
                        " License Key: " & strLicName & vbCrLf & _
                        " Install Date Code (V1): " & objSimpleReg.InstalledDateCode.ToString & vbCrLf & _
                        " Windows Code (V2): " & objSimpleReg.WindowsCode.ToString & vbCrLf & _
                        " Random Code (V3): " & objSimpleReg.RandomCode.ToString & vbCrLf & _
                        " Master Code (V4): " & objSimpleReg.EPI_MASTERCODE & vbCrLf & _
                        vbCrLf & _
                        "Please send the above message to " & g_strSupportEmail & " or call the customer service number to get your activation code. " & vbCrLf & _
                        vbCrLf & vbCrLf & _
                        " == Activation Request File (.arf) Path  == " & vbCrLf & _
                        strReturnARFFilePath & vbCrLf & _
                        vbCrLf & _
                        "Send the .arf to " & g_strSupportEmail & " will do the same thing."
            ' The clipboard is set before the file is written. If this call throws, the old .arf
            ' has already been deleted and no new one is written, and the method returns False.
            ' WinForms clipboard calls need an STA thread.
            Clipboard.SetDataObject(strClipboardMsg)

            '*********************************************************************
            '4. Save ARF file
            '*********************************************************************
            My.Computer.FileSystem.WriteAllText(strReturnARFFilePath, strARFMsg, False)

            '*********************************************************************
            '5. end
            '*********************************************************************
            Return True
        Catch ex As Exception
            MsgBox(Err.Description, MsgBoxStyle.OkOnly)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Reverses CreateARF, filling the caller's object from the decrypted fields. objReturnEAC must
    ''' already exist: assigning to Nothing throws, and the Catch turns that into False. On failure
    ''' some properties may already have been set.
    ''' </summary>
    Public Function ReadARF(ByVal strGivenARFPath As String, ByRef objReturnEAC As clsEpiphinyActivationCode) As Boolean
        'ValiTest5 or later only 

        Try
            '*********************************************************************
            'check value 
            '*********************************************************************
            If strGivenARFPath Is Nothing OrElse Len(strGivenARFPath) = 0 OrElse Not System.IO.File.Exists(strGivenARFPath) Then
                MsgBox("Invalid ARF path", MsgBoxStyle.OkOnly)
                Return False
            End If

            '*********************************************************************
            'Get ARF file
            '*********************************************************************
            Dim objReader As System.IO.StreamReader
            objReader = New System.IO.StreamReader(strGivenARFPath)

            Dim strARFString As String = objReader.ReadToEnd()
            objReader.Close()
            ' As with the EAC, the content must be longer than 18 characters, that is the
            ' 8-character license name plus more than 10 characters of cipher text.
            If Len(strARFString) <= 18 Then
                MsgBox("Invalid ARF format", MsgBoxStyle.OkOnly)
                Return False
            End If

            '*********************************************************************
            'Decrypt data from ARF file
            '*********************************************************************
            Dim strLicenseName As String = Mid$(strARFString, 1, 8)
            ' The first 8 characters are the clear-text license name, which also serves as the
            ' decryption key.
            Dim strEncryptedData As String = Mid$(strARFString, 9)
            Dim objEncryption As New clsEncryption(strLicenseName)
            Dim strDecryptedARF As String = ""
            If Not objEncryption.DecryptData(strEncryptedData, strDecryptedARF, "ARF path: " & strGivenARFPath) Then
                Return False
            End If

            '*********************************************************************
            'Decode ARF fields
            '*********************************************************************
            Dim nMoveIdx As Integer = 1
            Dim nStrLen As Integer = 0
            Dim strLicCode As String = ""
            Dim strMasterCode As String = ""
            Dim strInstallCode As String = ""
            Dim strInstalledDateCode As String = ""
            Dim strWindowsCode As String = ""
            Dim strRandomCode As String = ""

            'license code
            nStrLen = CInt(Mid$(strDecryptedARF, nMoveIdx, 2))
            nMoveIdx = nMoveIdx + 2
            strLicCode = Mid$(strDecryptedARF, nMoveIdx, nStrLen)
            nMoveIdx = nMoveIdx + nStrLen

            'Master code
            nStrLen = CInt(Mid$(strDecryptedARF, nMoveIdx, 2))
            nMoveIdx = nMoveIdx + 2
            strMasterCode = Mid$(strDecryptedARF, nMoveIdx, nStrLen)
            nMoveIdx = nMoveIdx + nStrLen

            'Installation code
            nStrLen = CInt(Mid$(strDecryptedARF, nMoveIdx, 2))
            nMoveIdx = nMoveIdx + 2
            strInstallCode = Mid$(strDecryptedARF, nMoveIdx, nStrLen)
            nMoveIdx = nMoveIdx + nStrLen

            'installdate code
            nStrLen = CInt(Mid$(strDecryptedARF, nMoveIdx, 2))
            nMoveIdx = nMoveIdx + 2
            strInstalledDateCode = Mid$(strDecryptedARF, nMoveIdx, nStrLen)
            nMoveIdx = nMoveIdx + nStrLen

            'windows code
            nStrLen = CInt(Mid$(strDecryptedARF, nMoveIdx, 2))
            nMoveIdx = nMoveIdx + 2
            strWindowsCode = Mid$(strDecryptedARF, nMoveIdx, nStrLen)
            nMoveIdx = nMoveIdx + nStrLen

            'random code
            nStrLen = CInt(Mid$(strDecryptedARF, nMoveIdx, 2))
            nMoveIdx = nMoveIdx + 2
            ' Random code is the last field, so the cursor is not advanced past it, and any
            ' trailing text is ignored.
            strRandomCode = Mid$(strDecryptedARF, nMoveIdx, nStrLen)

            '*********************************************************************
            'assign value to output object
            '*********************************************************************
            objReturnEAC.LicenseKey = strLicenseName
            ' Each code must parse as a Long; empty or non-numeric text makes CLng throw, and the
            ' method returns False.
            objReturnEAC.LicenseCode = CLng(strLicCode)
            objReturnEAC.MasterCode = CLng(strMasterCode)
            objReturnEAC.InstallationCode = CLng(strInstallCode)
            objReturnEAC.InstalledDateCode = CLng(strInstalledDateCode)
            objReturnEAC.WindowsCode = CLng(strWindowsCode)
            objReturnEAC.RandomCode = CLng(strRandomCode)
            ' The folder and file name come from the ARF's own location and its license name, so a
            ' later EAC can be written beside the request using the same base name.
            objReturnEAC.FolderName = System.IO.Path.GetDirectoryName(strGivenARFPath)
            objReturnEAC.FileNameWithoutExtension = strLicenseName

            '*********************************************************************
            'end
            '*********************************************************************
            Return True
        Catch exp As Exception
            MsgBox(Err.Description, MsgBoxStyle.OkOnly)
            Return False
        End Try
    End Function

    '///////////////////////////////////////////////////////////////////////////////////////////////////////////////
    'Activation Algorithm
    '///////////////////////////////////////////////////////////////////////////////////////////////////////////////
    Public Function StringToLong(ByVal strGivenTextString As String) As Long
        ' Turns up to the first 9 characters into one number by joining, for each character, its
        ' Asc code minus 33 written in decimal. For "AB" this gives 32 and 33, so the result is
        ' 3233. Both CreateEACFile and the activation-code check depend on this exact mapping.
        If strGivenTextString Is Nothing OrElse Len(strGivenTextString) = 0 Then
            ' Nothing and empty input both return this fixed value rather than raising an error.
            Return 666
        End If

        Dim strReturnAsciiCode As String = ""
        Try
            Dim m As Integer
            Dim n As Integer
            n = 1
            strReturnAsciiCode = ""
            ' Only the first 9 characters count, so keys that differ only after the ninth
            ' character give the same number.
            m = Math.Min(9, Len(strGivenTextString))
            ' Printable ASCII from "!" to "~" maps to 0 to 93, which is one or two digits each, so
            ' 9 characters give at most 18 digits and fit in a Long. A character below "!" puts a
            ' minus sign mid-string, CLng fails, and the Catch returns the fallback value.
            For n = 1 To m
                strReturnAsciiCode = strReturnAsciiCode & (Asc(Mid$(strGivenTextString, n, 1)) - 33).ToString
            Next
            ' A leading "!" adds a "0" that CLng drops, so "!A" gives 32, the same as "A".
            Return CLng(strReturnAsciiCode)
        Catch ex As Exception
            MsgBox("Error @ [FUNCTION_StringToLong]" & vbCrLf & Err.Description, MsgBoxStyle.OkOnly)
            ' Parse or overflow failures show a message box and then return the same fallback
            ' value as empty input.
            Return 666
        End Try
    End Function

    ''' <summary>
    ''' Produces the two-digit length prefix used in both file formats. Lengths 0 to 9 are
    ''' zero-padded ("00", "05"), lengths 10 to 99 are written as-is, and anything longer becomes
    ''' "99".
    ''' </summary>
    Public Function MakeStandardLength(ByVal strGivenText As String) As String
        'keep 00~99
        MakeStandardLength = "" 'reset first
        Dim nLength As Integer = Len(strGivenText)

        ' Len(Nothing) is 0, so a Nothing argument also yields "00".
        If nLength = 0 Then
            MakeStandardLength = "00"
        ElseIf nLength >= 1 And nLength < 10 Then
            MakeStandardLength = "0" & nLength.ToString
        ElseIf nLength >= 10 And nLength < 100 Then
            MakeStandardLength = nLength.ToString
        Else
            ' Capping at "99" keeps the prefix two characters wide, which the fixed-width reads in
            ' ReadEAC and ReadARF rely on.
            MakeStandardLength = "99"
        End If

    End Function

    '///////////////////////////////////////////////////////////////////////////////////////////////////////////////
    'Web Update
    '///////////////////////////////////////////////////////////////////////////////////////////////////////////////
    Public Function InitializeAllDownloads(ByRef aReturnDownloads As System.Collections.ArrayList, ByRef strReturnErr As String) As Boolean
        ' Refills the caller's list in place. It is cleared first, so calling again does not
        ' duplicate entries, and a Nothing list throws on Clear and returns False.
        Try
            ' strReturnErr is reset only after Clear succeeds.
            aReturnDownloads.Clear()
            strReturnErr = ""

            Dim strTplPath As String = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\Templates"
            Dim strHlpPath As String = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\Help"

            ' The loop runs 0 To nItms inclusive, so 56 items are created, and indices 0 to 55 are
            ' each filled exactly once below. Adding an entry requires raising this number.
            Dim nItms As Integer = 55

            Dim idx As Integer = 0
            Dim n As Integer = 0
            For n = 0 To nItms
                Dim objDlItm As New clsDownloadItem
                ' Items are added empty and then configured by index, so each idx increment below
                ' must line up with the allocated slots.
                aReturnDownloads.Add(objDlItm)
            Next

            idx = 0 'template database
            ' ArrayList.Item returns Object, so PreSetValues is bound at run time under Option
            ' Strict Off. Arguments are category, kind, description, source URL under the download
            ' base, and local target path; zipped sources point at the file expected after
            ' extraction.
            aReturnDownloads.Item(idx).PreSetValues("Template", "Database", "Internal database template", g_strWebDownloadUrl & "Templates/template.zip", strTplPath & "\Template.mdb")
            idx = idx + 1 'template accdb
            aReturnDownloads.Item(idx).PreSetValues("Template", "Database", "Internal database template (Access 2007)", g_strWebDownloadUrl & "Templates/template2007.zip", strTplPath & "\Template.accdb")

            idx = idx + 1 'library database
            aReturnDownloads.Item(idx).PreSetValues("Template", "Database", "Internal database template to create a standard Library", g_strWebDownloadUrl & "Templates/library.zip", strTplPath & "\Library.mdb")
            idx = idx + 1 'library accdb
            aReturnDownloads.Item(idx).PreSetValues("Template", "Database", "Internal database template to create a standard Library (Access 2007)", g_strWebDownloadUrl & "Templates/library2007.zip", strTplPath & "\Library.accdb")

            idx = idx + 1 'demo - Access
            aReturnDownloads.Item(idx).PreSetValues("Template", "Database", "Internal Access template", g_strWebDownloadUrl & "Templates/Demo.zip", strTplPath & "\Demo.mdb")
            idx = idx + 1 'demo - Access 2007
            aReturnDownloads.Item(idx).PreSetValues("Template", "Database", "Internal Access template (Access 2007)", g_strWebDownloadUrl & "Templates/Demo2007.zip", strTplPath & "\Demo.accdb")

            idx = idx + 1 'Dummy-table - Access 2000
            aReturnDownloads.Item(idx).PreSetValues("Template", "Database", "Empty DB", g_strWebDownloadUrl & "Templates/DummyTable.zip", strTplPath & "\DummyTable.mdb")
            idx = idx + 1 'Dummy-table - Access 2007
            aReturnDownloads.Item(idx).PreSetValues("Template", "Database", "Empty DB (Access 2007)", g_strWebDownloadUrl & "Templates/DummyTable2007.zip", strTplPath & "\DummyTable.accdb")

            idx = idx + 1 'EQuIS demo database
            aReturnDownloads.Item(idx).PreSetValues("Template", "Database", "EQuIS export template database", g_strWebDownloadUrl & "Templates/ExportAsEQuIS.zip", strTplPath & "\ExportAsEQuIS.mdb")

            idx = idx + 1 'help - Obviro
            ' All three help entries share the same local Help.chm path and differ only in source
            ' URL and the extra sixth argument.
            aReturnDownloads.Item(idx).PreSetValues("Help", "File", "Obviro Help", g_strWebDownloadUrl & "Obviro/Help.chm", strHlpPath & "\Help.chm", "ObviroHelp")
            idx = idx + 1 'help - ValiTest
            aReturnDownloads.Item(idx).PreSetValues("Help", "File", "ValiTest Help", g_strWebDownloadUrl & "ValiTest/Help.chm", strHlpPath & "\Help.chm", "ValiTestHelp")
            idx = idx + 1 'help - RapidReport
            aReturnDownloads.Item(idx).PreSetValues("Help", "File", "RapidReport Help", g_strWebDownloadUrl & "RapidReport/Help.chm", strHlpPath & "\Help.chm", "RapidReportHelp")

            idx = idx + 1 'template MetaDataset.xml
            aReturnDownloads.Item(idx).PreSetValues("Template", "File", "Dataset Template", g_strWebDownloadUrl & "Templates/MetaDataset.xml", strTplPath & "\MetaDataset.xml")
            idx = idx + 1 'template connection.xml
            aReturnDownloads.Item(idx).PreSetValues("Template", "File", "Connection Template", g_strWebDownloadUrl & "Templates/Connection.xml", strTplPath & "\Connection.xml")
            idx = idx + 1 'template MetaValidValueList
            aReturnDownloads.Item(idx).PreSetValues("Template", "File", "Meta Valid Value List Group Template", g_strWebDownloadUrl & "Templates/MetaValidValueList.xml", strTplPath & "\MetaValidValueList.xml")
            idx = idx + 1 'template ValidValueList
            aReturnDownloads.Item(idx).PreSetValues("Template", "File", "General Valid Value List Template", g_strWebDownloadUrl & "Templates/ValidValueListTemplate.xml", strTplPath & "\ValidValueListTemplate.xml")
            idx = idx + 1 'template MetaParameter
            aReturnDownloads.Item(idx).PreSetValues("Template", "File", "Meta Parameter Group Template", g_strWebDownloadUrl & "Templates/MetaParameter.xml", strTplPath & "\MetaParameter.xml")
            idx = idx + 1 'template Parameter
            aReturnDownloads.Item(idx).PreSetValues("Template", "File", "General Parameter Template", g_strWebDownloadUrl & "Templates/Parameter.xml", strTplPath & "\Parameter.xml")
            idx = idx + 1 'template MetaLocation
            aReturnDownloads.Item(idx).PreSetValues("Template", "File", "Meta Location Group Template", g_strWebDownloadUrl & "Templates/MetaLocation.xml", strTplPath & "\MetaLocation.xml")
            idx = idx + 1 'template Location
            aReturnDownloads.Item(idx).PreSetValues("Template", "File", "General Location Template", g_strWebDownloadUrl & "Templates/Location.xml", strTplPath & "\Location.xml")
            idx = idx + 1 'template MetaLimits
            aReturnDownloads.Item(idx).PreSetValues("Template", "File", "Meta Limits Group Template", g_strWebDownloadUrl & "Templates/MetaLimits.xml", strTplPath & "\MetaLimits.xml")
            idx = idx + 1 'template Limits
            aReturnDownloads.Item(idx).PreSetValues("Template", "File", "General Limits Template", g_strWebDownloadUrl & "Templates/StandardLimits.xml", strTplPath & "\StandardLimits.xml")
            idx = idx + 1 'template MetaSampleDate
            aReturnDownloads.Item(idx).PreSetValues("Template", "File", "Meta Sample Date Group Template", g_strWebDownloadUrl & "Templates/MetaSampleDate.xml", strTplPath & "\MetaSampleDate.xml")
            idx = idx + 1 'template Contact
            aReturnDownloads.Item(idx).PreSetValues("Template", "File", "Contact Template", g_strWebDownloadUrl & "Templates/Contact.xml", strTplPath & "\Contact.xml")
            idx = idx + 1 'template Project
            aReturnDownloads.Item(idx).PreSetValues("Template", "File", "OBVIRO Project template", g_strWebDownloadUrl & "Templates/ObviroProject.xml", strTplPath & "\ObviroProject.xml")
            idx = idx + 1 'template configuration
            aReturnDownloads.Item(idx).PreSetValues("Template", "File", "OBVIRO configuration template", g_strWebDownloadUrl & "Templates/ObviroConfiguration.xml", strTplPath & "\ObviroConfiguration.xml")
            idx = idx + 1 'template ObviroLog
            aReturnDownloads.Item(idx).PreSetValues("Template", "File", "OBVIRO Project Log File", g_strWebDownloadUrl & "Templates/ObviroLog.xml", strTplPath & "\ObviroLog.xml")
            idx = idx + 1 'template TableField
            aReturnDownloads.Item(idx).PreSetValues("Template", "File", "General Table Field Template", g_strWebDownloadUrl & "Templates/TableField.xml", strTplPath & "\TableField.xml")
            idx = idx + 1 'template FieldsSelector
            aReturnDownloads.Item(idx).PreSetValues("Template", "File", "Fields Selector Template", g_strWebDownloadUrl & "Templates/FieldsSelector.xml", strTplPath & "\FieldsSelector.xml")

            idx = idx + 1 'UI - General
            aReturnDownloads.Item(idx).PreSetValues("Template", "File", "Module General UI Template", g_strWebDownloadUrl & "Templates/MetaUIGeneralTemplate.xml", strTplPath & "\MetaUIGeneralTemplate.xml")
            idx = idx + 1 'UI - Query
            aReturnDownloads.Item(idx).PreSetValues("Template", "File", "Module Query UI Template", g_strWebDownloadUrl & "Templates/MetaUIQueryTemplate.xml", strTplPath & "\MetaUIQueryTemplate.xml")
            idx = idx + 1 'User Query
            aReturnDownloads.Item(idx).PreSetValues("Template", "File", "Customized Query Template", g_strWebDownloadUrl & "Templates/CustomizedQuery.xml", strTplPath & "\CustomizedQuery.xml")
            idx = idx + 1 'UI - Chart
            aReturnDownloads.Item(idx).PreSetValues("Template", "File", "Module Chart UI Template", g_strWebDownloadUrl & "Templates/MetaUIChartTemplate.xml", strTplPath & "\MetaUIChartTemplate.xml")
            idx = idx + 1 'UI - Report
            aReturnDownloads.Item(idx).PreSetValues("Template", "File", "Module Report UI Template", g_strWebDownloadUrl & "Templates/MetaUIReportTemplate.xml", strTplPath & "\MetaUIReportTemplate.xml")
            idx = idx + 1 'UI - Import
            aReturnDownloads.Item(idx).PreSetValues("Template", "File", "Module Import UI Template", g_strWebDownloadUrl & "Templates/MetaUIImportTemplate.xml", strTplPath & "\MetaUIImportTemplate.xml")
            idx = idx + 1 'UI - Shortcut
            aReturnDownloads.Item(idx).PreSetValues("Template", "File", "Module Shortcut Template", g_strWebDownloadUrl & "Templates/ModuleShortcut.xml", strTplPath & "\ModuleShortcut.xml")

            idx = idx + 1 'Table Setting - general
            aReturnDownloads.Item(idx).PreSetValues("Template", "File", "Default Field Definition of Table (Data)", g_strWebDownloadUrl & "Templates/OBVIRO_DATA.xml", strTplPath & "\OBVIRO_DATA.xml")
            idx = idx + 1 'Table Setting - Location
            aReturnDownloads.Item(idx).PreSetValues("Template", "File", "Default Field Definition of Table (Location)", g_strWebDownloadUrl & "Templates/OBVIRO_LOC.xml", strTplPath & "\OBVIRO_LOC.xml")
            idx = idx + 1 'Table Setting - Layer
            aReturnDownloads.Item(idx).PreSetValues("Template", "File", "Default Field Definition of Table (Layer)", g_strWebDownloadUrl & "Templates/OBVIRO_LAYER.xml", strTplPath & "\OBVIRO_LAYER.xml")
            idx = idx + 1 'Table Setting - Limits
            aReturnDownloads.Item(idx).PreSetValues("Template", "File", "Default Field Definition of Table (Limits)", g_strWebDownloadUrl & "Templates/OBVIRO_LIMITS.xml", strTplPath & "\OBVIRO_LIMITS.xml")
            idx = idx + 1 'Table Setting - ValidValueList
            aReturnDownloads.Item(idx).PreSetValues("Template", "File", "Default Field Definition of Table (ValidValueList)", g_strWebDownloadUrl & "Templates/OBVIRO_VVL.xml", strTplPath & "\OBVIRO_VVL.xml")


            idx = idx + 1 'Statistics_MWU
            aReturnDownloads.Item(idx).PreSetValues("Template", "File", "Statistics lookup table (Mann-Whitney-U)", g_strWebDownloadUrl & "Templates/StatisticsMWU.xml", strTplPath & "\StatisticsMWU.xml")

            'table dummy table
            idx = idx + 1 'Dummy-table.xml
            aReturnDownloads.Item(idx).PreSetValues("Template", "File", "General empty table template", g_strWebDownloadUrl & "Templates/DummyTable.xml", strTplPath & "\DummyTable.xml")

            'view
            idx = idx + 1 'ValidValueList view
            aReturnDownloads.Item(idx).PreSetValues("Template", "File", "Valid Value List Group View Template", g_strWebDownloadUrl & "Templates/MetaValidValueList.xslt", strTplPath & "\MetaValidValueList.xslt")
            idx = idx + 1 'Parameter Group view
            aReturnDownloads.Item(idx).PreSetValues("Template", "File", "Parameter Group View Template", g_strWebDownloadUrl & "Templates/MetaParameter.xslt", strTplPath & "\MetaParameter.xslt")
            idx = idx + 1 'Location Group view
            aReturnDownloads.Item(idx).PreSetValues("Template", "File", "Location Group View Template", g_strWebDownloadUrl & "Templates/MetaLocation.xslt", strTplPath & "\MetaLocation.xslt")
            idx = idx + 1 'Limits Group view
            aReturnDownloads.Item(idx).PreSetValues("Template", "File", "Limits Group View Template", g_strWebDownloadUrl & "Templates/MetaLimits.xslt", strTplPath & "\MetaLimits.xslt")
            idx = idx + 1 'Parameter view
            aReturnDownloads.Item(idx).PreSetValues("Template", "File", "Parameter View Template", g_strWebDownloadUrl & "Templates/Parameter.xslt", strTplPath & "\Parameter.xslt")
            idx = idx + 1 'Location view
            aReturnDownloads.Item(idx).PreSetValues("Template", "File", "Location View Template", g_strWebDownloadUrl & "Templates/Location.xslt", strTplPath & "\Location.xslt")
            idx = idx + 1 'Limits view
            aReturnDownloads.Item(idx).PreSetValues("Template", "File", "Limits View Template", g_strWebDownloadUrl & "Templates/StandardLimits.xslt", strTplPath & "\StandardLimits.xslt")
            idx = idx + 1 'Table Field view
            aReturnDownloads.Item(idx).PreSetValues("Template", "File", "Table Field Definition View Template", g_strWebDownloadUrl & "Templates/TableField.xslt", strTplPath & "\TableField.xslt")
            idx = idx + 1 'Layer Property view
            aReturnDownloads.Item(idx).PreSetValues("Template", "File", "Location Layer Property Definition View Template", g_strWebDownloadUrl & "Templates/MetaLocationProperty.xslt", strTplPath & "\MetaLocationProperty.xslt")

            idx = idx + 1 'Project - SAMS template database
            ' This is the only entry in the "Project" category that is a database; the next two
            ' project entries are plain files.
            aReturnDownloads.Item(idx).PreSetValues("Project", "Database", "SAMS Access Database template", g_strWebDownloadUrl & "Templates/template_sams.zip", strTplPath & "\template_sams.mdb", "ProjectSAMS")
            idx = idx + 1 'Project - SAMS config
            aReturnDownloads.Item(idx).PreSetValues("Project", "File", "SAMS project configuration template", g_strWebDownloadUrl & "Templates/SamsConfig.xml", strTplPath & "\SamsConfig.xml")
            idx = idx + 1 'Project - SAMS log
            aReturnDownloads.Item(idx).PreSetValues("Project", "File", "SAMS log file template", g_strWebDownloadUrl & "Templates/SamsLog.xml", strTplPath & "\SamsLog.xml")

            idx = idx + 1 'whole template files download
            ' The final entry has no URL or local path and is identified only by its sixth
            ' argument.
            aReturnDownloads.Item(idx).PreSetValues("Template", "File", "Download all template files", "", "", "AllTemplateFiles")

            idx = idx + 1

            Return True
        Catch exp As Exception
            ' Any exception while building the list shows an error box and copies the description
            ' into strReturnErr. Entries set before the failure stay in the list.
            MessageBox.Show("Internet access is not available." & vbCrLf & Err.Description, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            strReturnErr = Err.Description
            Return False
        End Try


    End Function


End Module
