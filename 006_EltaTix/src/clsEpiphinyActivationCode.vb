' Holds the inputs of an activation scheme and checks them with plain Long arithmetic. The
' installation code is the sum of the Windows, random and install-date codes, and the license code
' is StringToLong of the license text. The activation code is the master code minus (license code
' + installation code). Callers fill the fields through the constructor, the setters or
' CopyFromEpiphinySimpleReg, then call SetActivationCode, which re-derives both codes before
' computing activation; OverAllValidation later compares stored codes against fresh derivations
' without resetting. Failures show a MsgBox and return False instead of throwing. Folder, name and
' extension are separate state that only feed FilePath, FileAvailable and ToString.
Option Explicit On
Option Strict Off

Imports System.Xml.XPath
Public Class clsEpiphinyActivationCode
    Private m_strFolder As String
    Private m_strFileName As String
    Private m_strExtensionName As String
    Private m_strFilePath As String
    Private m_strLicenseText As String
    ''' <summary>
    ''' Cache of StringToLong on the license text; the LicenseCode getter overwrites it on every
    ''' read, so a value given to the setter survives only until the next get.
    ''' </summary>
    Private m_lngLicenseCode As Long
    Private m_lngActivationCode As Long
    ''' <summary>
    ''' Must equal WindowsCode + RandomCode + InstalledDateCode; TwoCodeConsistenceChecking either
    ''' sets it to that sum or rejects a mismatch.
    ''' </summary>
    Private m_lngInstallationCode As Long
    Private m_lngMasterCode As Long
    Private m_lngInstallDateCode As Long
    Private m_lngWindowsIDAsCode As Long
    Private m_lngRandomCode As Long
    Private m_datReleaseDate As Date
    Private m_datInstallDate As Date
    Private m_datActivaDate As Date

    'Property = File Location and File Name
    Public Property FolderName() As String
        Get
            Return m_strFolder
        End Get
        Set(ByVal Value As String)
            m_strFolder = Value
        End Set
    End Property
    Public Property FileNameWithoutExtension() As String
        Get
            Return m_strFileName
        End Get
        Set(ByVal Value As String)
            m_strFileName = Value
        End Set
    End Property
    Public Property FileExtensionName() As String
        Get
            Return m_strExtensionName
        End Get
        Set(ByVal Value As String)
            m_strExtensionName = Value
        End Set
    End Property
    Public ReadOnly Property FilePath() As String
        Get
            ' Puts a backslash between folder and name and refreshes the cached path on every
            ' read; FileAvailable relies on this result.
            m_strFilePath = m_strFolder & "\" & m_strFileName & m_strExtensionName
            Return m_strFilePath
        End Get
    End Property
    Public ReadOnly Property FileAvailable() As Boolean
        Get
            If Len(FilePath) = 0 Then
                Return False
            ElseIf System.IO.File.Exists(FilePath) = False Then
                ' File.Exists also gives False for a directory or an inaccessible path, so False
                ' does not tell missing from unreadable.
                Return False
            End If
            Return True
        End Get
    End Property

    'Property = Code and Location
    Public Property LicenseKey() As String
        Get
            Return m_strLicenseText
        End Get
        Set(ByVal Value As String)
            m_strLicenseText = Value
        End Set
    End Property
    Public Property LicenseCode() As Long
        Get
            ' Recomputed from LicenseKey on each read, so the getter follows the license text
            ' rather than the last value passed to the setter.
            m_lngLicenseCode = modSystem_EltaTix.StringToLong(m_strLicenseText)
            Return m_lngLicenseCode
        End Get
        Set(ByVal Value As Long)
            m_lngLicenseCode = Value
        End Set
    End Property
    Public Property ActivationCode() As Long
        Get
            Return m_lngActivationCode
        End Get
        Set(ByVal Value As Long)
            m_lngActivationCode = Value
        End Set
    End Property
    Public Property InstallationCode() As Long
        Get
            Return m_lngInstallationCode
        End Get
        Set(ByVal Value As Long)
            m_lngInstallationCode = Value
        End Set
    End Property
    Public Property MasterCode() As Long
        Get
            Return m_lngMasterCode
        End Get
        Set(ByVal Value As Long)
            m_lngMasterCode = Value
        End Set
    End Property
    Public Property InstalledDateCode() As Long
        Get
            Return m_lngInstallDateCode
        End Get
        Set(ByVal Value As Long)
            m_lngInstallDateCode = Value
        End Set
    End Property
    Public Property WindowsCode() As Long
        Get
            Return m_lngWindowsIDAsCode
        End Get
        Set(ByVal Value As Long)
            m_lngWindowsIDAsCode = Value
        End Set
    End Property
    Public Property RandomCode() As Long
        Get
            Return m_lngRandomCode
        End Get
        Set(ByVal Value As Long)
            m_lngRandomCode = Value
        End Set
    End Property
    Public Property ActivationDate() As Date
        Get
            Return m_datActivaDate
        End Get
        Set(ByVal Value As Date)
            m_datActivaDate = Value
        End Set
    End Property

    'Function = Constructors and Initializers
    Public Sub New()
        ' Every code starts at 0, which the checks treat as invalid, so validation fails until the
        ' codes are supplied.
        InitializeAllInfo()
    End Sub

    Public Sub New(ByVal strGivenLicenseText As String, ByVal lngGivenLicenseKey As Long, ByVal lngGivenMasterCode As Long, _
                   ByVal lngGivenInstallationCode As Long, ByVal lngGIvenInstallDateCode As Long, ByVal lngWindowsCode As Long, _
                   ByVal lngRandomCode As Long)
        ' Defaults first, then the given values; the activation code stays 0 until
        ' SetActivationCode runs.
        InitializeAllInfo()
        m_strLicenseText = strGivenLicenseText
        m_lngLicenseCode = lngGivenLicenseKey
        m_lngMasterCode = lngGivenMasterCode
        m_lngInstallDateCode = lngGIvenInstallDateCode
        m_lngWindowsIDAsCode = lngWindowsCode
        m_lngRandomCode = lngRandomCode
        m_lngInstallationCode = lngGivenInstallationCode
    End Sub

    ''' <summary>
    ''' Sets the location to folder C:\ with Epiphiny.eac and every code to 0; the dates take the
    ''' current time.
    ''' </summary>
    Public Sub InitializeAllInfo()
        m_strFolder = "C:" & "\"
        m_strFileName = "Epiphiny"
        m_strExtensionName = ".eac"
        m_strFilePath = m_strFolder & m_strFileName & m_strExtensionName
        m_strLicenseText = ""
        m_lngMasterCode = 0
        m_lngLicenseCode = 0
        m_lngActivationCode = 0
        m_lngInstallationCode = 0
        m_lngInstallDateCode = 0
        m_lngWindowsIDAsCode = 0
        m_lngRandomCode = 0
        m_datReleaseDate = Now
        m_datInstallDate = Now
        m_datActivaDate = Now
    End Sub

    'funcion = ToString
    Public Overrides Function ToString() As String
        ' Joins the parts with no separator of its own, unlike FilePath; with the default folder
        ' the trailing backslash of C:\ provides it.
        m_strFilePath = m_strFolder & m_strFileName & m_strExtensionName
        Return m_strFilePath
    End Function

    'Function = Warehouse
    Public Function SetActivationCode() As Boolean
        Try
            ' Passing True makes the check re-derive the license and installation codes, so only
            ' the text and the master, install-date, Windows and random codes must be valid
            ' beforehand.
            If TwoCodeConsistenceChecking(True) = False Then
                Return False
            End If
            ' Example: master 1000, license 300, Windows 100, random 50, install date 20 gives
            ' installation 170 and activation 1000 - (300 + 170) = 530; a Long overflow throws and
            ' the Catch turns it into False.
            m_lngActivationCode = m_lngMasterCode - (m_lngLicenseCode + m_lngInstallationCode)
            Return True
        Catch excp As Exception
            ' In VB, Err is filled from the caught exception, so the box shows that exception's
            ' message.
            MsgBox(Err.Description)
            Return False
        End Try
    End Function

    Public Function TwoCodeConsistenceChecking(ByVal blnGivenReset As Boolean) As Boolean
        Try
            ' The checks run in this order and stop at the first failure, each with its own
            ' message; only 0 counts as invalid, so negative codes pass.
            If m_strLicenseText Is Nothing OrElse Len(m_strLicenseText) = 0 Then
                MsgBox("Invalid LicenseText")
                Return False
            ElseIf m_lngMasterCode = 0 Then
                MsgBox("Invalid Master Code")
                Return False
            ElseIf m_lngInstallDateCode = 0 Then
                MsgBox("Invalid InstallDate_Code")
                Return False
            ElseIf m_lngWindowsIDAsCode = 0 Then
                MsgBox("Invalid Windows_Code")
                Return False
            ElseIf m_lngRandomCode = 0 Then
                MsgBox("Invalid Random_Code")
                Return False
            End If

            ' Reset mode recomputes both derived codes from their sources and returns True without
            ' comparing the stored values.
            If blnGivenReset = True Then
                'reset all the codes
                m_lngLicenseCode = modSystem_EltaTix.StringToLong(m_strLicenseText)
                m_lngInstallationCode = m_lngWindowsIDAsCode + m_lngRandomCode + m_lngInstallDateCode
                Return True
            End If

            ' Non-reset mode: the stored derived codes must be non-zero and equal fresh
            ' derivations, so a change to either a source or a stored code is caught.
            If m_lngLicenseCode = 0 Then
                MsgBox("Invalid License Code")
                Return False
            ElseIf m_lngInstallationCode = 0 Then
                MsgBox("Invalid Installation Code")
                Return False
            End If

            If m_lngLicenseCode <> modSystem_EltaTix.StringToLong(m_strLicenseText) Then
                MsgBox("Currupted LicenseKey")
                Return False
            ElseIf m_lngInstallationCode <> (m_lngWindowsIDAsCode + m_lngRandomCode + m_lngInstallDateCode) Then
                MsgBox("Currupted Installation Code")
                Return False
            End If

            Return True

        Catch Exp As Exception
            MsgBox("System Error @ [Function_TwoCodeConsistenceChecking]" & vbNewLine & Err.Description)
            Return False
        End Try
    End Function

    Public Function OverAllValidation() As Boolean
        Try
            ' No reset here, so the stored license and installation codes must already match their
            ' sources before the activation formula is tested.
            If TwoCodeConsistenceChecking(False) = False Then
                Return False
            ElseIf m_lngActivationCode = 0 Then
                MsgBox("Invalid Activation Code")
                Return False
            ElseIf (m_lngActivationCode <> (m_lngMasterCode - (m_lngLicenseCode + m_lngInstallationCode))) Then
                MsgBox("Currupted Activation Code")
                Return False
            End If
            Return True
        Catch excp As Exception
            MsgBox(Err.Description)
            Return False
        End Try
    End Function

    'Function = Copy Constructor
    Public Sub CopyFromEpiphinySimpleReg(ByVal objSimpleReg As clsObviroSimpleReg)
        ' Starts from defaults, so every field not copied below, including the file location,
        ' returns to its default value.
        InitializeAllInfo()
        m_strLicenseText = objSimpleReg.EPI_ReleasedLicenseName
        ' The copied license and installation codes are replaced when SetActivationCode re-derives
        ' them from the text and the three source codes.
        m_lngLicenseCode = objSimpleReg.ReleasedLicenseCode
        m_lngInstallDateCode = objSimpleReg.InstalledDateCode
        m_lngWindowsIDAsCode = objSimpleReg.WindowsCode
        m_lngRandomCode = objSimpleReg.RandomCode
        m_lngInstallationCode = objSimpleReg.InstallationCode
        m_lngMasterCode = objSimpleReg.EPI_MASTERCODE
        ' The Boolean result is discarded; on failure a message has already been shown and the
        ' activation code stays 0 from InitializeAllInfo.
        SetActivationCode()
    End Sub
End Class
