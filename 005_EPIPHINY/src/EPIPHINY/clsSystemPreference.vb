' Holds one set of user preferences: a user name, three folder paths, a main-window template file,
' a folder selection index and several on/off flags. Values can be reset to fixed defaults, copied
' from another instance, or compared with one. They are exchanged with the global
' g_objEpiphinyConfig object: ReadAllFromSystemDefault pulls them in, and SaveAsSystemDefault
' checks them before pushing them back and writing the configuration file. A settings screen could
' load, edit and compare a copy before saving, but nothing here enforces that order.
#Region "Imports"

Imports EltaTix.clsIniFile
Imports EltaTix.clsEpiphinyProject
Imports EltaTix.clsEpiphinyProjectInformation
Imports EltaTix.clsEpiphinyDataFile
Imports EltaTix.clsEpiphinyHeaderFieldStructure
Imports EltaTix.clsEpiphinyDataIndexing
Imports EltaTix.clsEpiphinyDataIndexCollection
Imports EltaTix.clsLogFileIndex
Imports System.math
Imports System.string
#End Region

Namespace EPIPHINY
Public Class clsSystemPreference
    Private m_strUserName As String
    Private m_strWorkingPath As String
    Private m_strWorkLogPath As String
    Private m_strTempDirectory As String
    ''' <summary>
    ''' Starts at -1 after InitializeAllInfo; on save the same value goes to both
    ''' g_objEpiphinyConfig and g_objAiFolder.SelectIndex.
    ''' </summary>
    Private m_intAiFolderIndex As Integer
    ''' <summary>
    ''' No property exposes this flag. Only ReadAllFromSystemDefault, CopyFrom and
    ''' SaveAsSystemDefault touch it, and InitializeAllInfo leaves it alone, so a new instance holds
    ''' the Boolean default False.
    ''' </summary>
    Private m_blnShowTalneLio As Boolean
    Private m_blnHideInstantTip As Boolean
    Private m_blnAskBeforeQuit As Boolean
    Private m_blnPrintUponExit As Boolean
    Private m_strMainWindowSetupTemplate As String

    ''' <summary>
    ''' Giving the strings a value here means they start as empty strings rather than Nothing. This
    ''' matters because ReferenceSimpleAsSameAs calls ToUpper on them.
    ''' </summary>
    Public Sub New()
        InitializeAllInfo()
    End Sub

    Public Property UserName() As String
        Get
            UserName = m_strUserName
        End Get
        Set(ByVal Value As String)
            m_strUserName = Value
        End Set
    End Property
    Public Property PathOfWorkingProject() As String
        Get
            PathOfWorkingProject = m_strWorkingPath
        End Get
        Set(ByVal Value As String)
            m_strWorkingPath = Value
        End Set
    End Property
    Public Property PathOfWorkLog() As String
        Get
            PathOfWorkLog = m_strWorkLogPath
        End Get
        Set(ByVal Value As String)
            m_strWorkLogPath = Value
        End Set
    End Property
    Public Property DirectoryOfTemp() As String
        Get
            DirectoryOfTemp = m_strTempDirectory
        End Get
        Set(ByVal Value As String)
            m_strTempDirectory = Value
        End Set
    End Property
    Public Property MainWindowSetupTemplate() As String
        Get
            MainWindowSetupTemplate = m_strMainWindowSetupTemplate
        End Get
        Set(ByVal Value As String)
            m_strMainWindowSetupTemplate = Value
        End Set
    End Property
    Public Property AiFolderSelectIndex() As Integer
        Get
            AiFolderSelectIndex = m_intAiFolderIndex
        End Get
        Set(ByVal Value As Integer)
            m_intAiFolderIndex = Value
        End Set
    End Property
    Public Property HideInstantHelp() As Boolean
        Get
            HideInstantHelp = m_blnHideInstantTip
        End Get
        Set(ByVal Value As Boolean)
            m_blnHideInstantTip = Value
        End Set
    End Property
    Public Property AskBeforeExit() As Boolean
        Get
            AskBeforeExit = m_blnAskBeforeQuit
        End Get
        Set(ByVal Value As Boolean)
            m_blnAskBeforeQuit = Value
        End Set
    End Property
    Public Property PrintLogUponExit() As Boolean
        Get
            PrintLogUponExit = m_blnPrintUponExit
        End Get
        Set(ByVal Value As Boolean)
            m_blnPrintUponExit = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the same fixed label whatever the field values are.
    ''' </summary>
    Public Overrides Function ToString() As String
        ToString = "SystemPreference"
    End Function
    ''' <summary>
    ''' Leaves m_blnShowTalneLio unchanged, so calling this on a used instance keeps that flag's
    ''' current value.
    ''' </summary>
    Public Sub InitializeAllInfo()
        m_strUserName = ""
        m_strWorkingPath = ""
        m_strWorkLogPath = ""
        m_strTempDirectory = ""
        m_strMainWindowSetupTemplate = ""
        m_intAiFolderIndex = -1
        m_blnHideInstantTip = True
        m_blnAskBeforeQuit = False
        m_blnPrintUponExit = False
    End Sub
    ''' <summary>
    ''' Reads the other instance's private m_blnShowTalneLio directly, which is allowed because it
    ''' is the same class. This carries the flag across even though it has no property.
    ''' </summary>
    Public Sub CopyFrom(ByVal objTemp As clsSystemPreference)
        m_strUserName = objTemp.UserName
        m_strWorkingPath = objTemp.PathOfWorkingProject
        m_strWorkLogPath = objTemp.PathOfWorkLog
        m_strTempDirectory = objTemp.DirectoryOfTemp
        m_strMainWindowSetupTemplate = objTemp.MainWindowSetupTemplate
        m_intAiFolderIndex = objTemp.AiFolderSelectIndex
        m_blnHideInstantTip = objTemp.HideInstantHelp
        m_blnAskBeforeQuit = objTemp.AskBeforeExit
        m_blnPrintUponExit = objTemp.PrintLogUponExit
        m_blnShowTalneLio = objTemp.m_blnShowTalneLio
    End Sub
    ''' <summary>
    ''' Strings are compared after upper-casing, so "C:\Work" and "c:\work" count as equal. The
    ''' index and flags must match exactly. The check returns False at the first difference, and
    ''' m_blnShowTalneLio takes no part in it.
    ''' </summary>
    Public Function ReferenceSimpleAsSameAs(ByVal objTemp As clsSystemPreference) As Boolean

        If m_strUserName.ToUpper <> objTemp.UserName.ToUpper Then _
            Return False
        If m_strWorkingPath.ToUpper <> objTemp.PathOfWorkingProject.ToUpper Then _
            Return False
        If m_strWorkLogPath.ToUpper <> objTemp.PathOfWorkLog.ToUpper Then _
            Return False
        If m_strTempDirectory.ToUpper <> objTemp.DirectoryOfTemp.ToUpper Then _
            Return False
        If m_strMainWindowSetupTemplate.ToUpper <> _
        objTemp.MainWindowSetupTemplate.ToUpper Then Return False
        If m_intAiFolderIndex <> objTemp.AiFolderSelectIndex Then _
            Return False
        If m_blnHideInstantTip <> objTemp.HideInstantHelp Then _
            Return False
        If m_blnAskBeforeQuit <> objTemp.AskBeforeExit Then _
            Return False
        If m_blnPrintUponExit <> objTemp.PrintLogUponExit Then _
            Return False
        Return True
    End Function
    ''' <summary>
    ''' Assigns fields one at a time inside a Try whose Catch is empty. If one read throws, the
    ''' fields before it keep their new values and the rest keep their old ones, with no sign to the
    ''' caller.
    ''' </summary>
    Public Sub ReadAllFromSystemDefault()
        Try
            m_strUserName = g_objEpiphinyConfig.DefaultUserName
            m_strWorkingPath = g_objEpiphinyConfig.DefaultWorkingOnFolder
            m_strWorkLogPath = g_objEpiphinyConfig.DefaultWorklogFolder
            m_strTempDirectory = g_objEpiphinyConfig.DefaultTempFolder
            m_strMainWindowSetupTemplate = g_objEpiphinyConfig.DefaultUserInterfaceTemplate
            m_blnHideInstantTip = g_objEpiphinyConfig.HideInstantHelp
            m_blnAskBeforeQuit = g_objEpiphinyConfig.AskBeforeExit
            m_blnPrintUponExit = g_objEpiphinyConfig.PrintLogWhenExit
            m_intAiFolderIndex = g_objEpiphinyConfig.AiFolderSelectIndex
            m_blnShowTalneLio = g_objEpiphinyConfig.RunTalneLioWhenEpiphinyStarts
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Checks run in a fixed order: user name, working folder, work log folder, temp folder,
    ''' template file. The first failure shows a message box and returns False. Values that passed
    ''' earlier checks have already been written into g_objEpiphinyConfig by then, so a rejected
    ''' save can still change it in memory.
    ''' </summary>
    Public Function SaveAsSystemDefault() As Boolean

        ' Len returns 0 for Nothing as well as for an empty string, so both are rejected here.
        If Len(m_strUserName) = 0 Then
            MessageBox.Show("Invalid User Name: " & m_strUserName, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Else
            g_objEpiphinyConfig.DefaultUserName = m_strUserName
        End If
        If IO.Directory.Exists(m_strWorkingPath) = True Then
            g_objEpiphinyConfig.DefaultWorkingOnFolder = m_strWorkingPath
        Else
            MessageBox.Show("Invalid Working Project Folder: " & m_strWorkingPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        If IO.Directory.Exists(m_strWorkLogPath) = True Then
            g_objEpiphinyConfig.DefaultWorklogFolder = m_strWorkLogPath
        Else
            MessageBox.Show("Invalid Work Log Folder: " & m_strWorkLogPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        If IO.Directory.Exists(m_strTempDirectory) = True Then
            g_objEpiphinyConfig.DefaultTempFolder = m_strTempDirectory
        Else
            MessageBox.Show("Invalid temporary Folder: " & m_strTempDirectory, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        ' The template must be an existing file, not a folder. An empty path fails this check.
        If IO.File.Exists(m_strMainWindowSetupTemplate) = True Then
            g_objEpiphinyConfig.DefaultUserInterfaceTemplate = m_strMainWindowSetupTemplate
        Else
            MessageBox.Show("Invalid Main User Interface template: " & m_strMainWindowSetupTemplate, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        g_objEpiphinyConfig.HideInstantHelp = m_blnHideInstantTip
        g_objEpiphinyConfig.AskBeforeExit = m_blnAskBeforeQuit
        g_objEpiphinyConfig.PrintLogWhenExit = m_blnPrintUponExit
        g_objEpiphinyConfig.RunTalneLioWhenEpiphinyStarts = m_blnShowTalneLio

        ' The index and working path are also pushed into g_objAiFolder, keeping it in step with
        ' the saved configuration.
        g_objEpiphinyConfig.AiFolderSelectIndex = m_intAiFolderIndex
        g_objAiFolder.SelectIndex = m_intAiFolderIndex
        g_objAiFolder.FixedFolder = m_strWorkingPath

        ' Success now depends only on writing the configuration file. The in-memory
        ' g_objEpiphinyConfig and g_objAiFolder have already been updated whether or not the write
        ' succeeds.
        Return WriteEpiphinyConfigurationTemplateFile()

    End Function
End Class
End Namespace
