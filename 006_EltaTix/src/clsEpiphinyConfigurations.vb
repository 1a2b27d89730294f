' Holds user-level settings: folder paths built under the user's documents folder, display and
' startup flags, paths to external executables, and a most-recent-first list of projects. The
' constructor fixes the list capacity at 8, then InitializeAll fills the defaults and sizes the
' list array to indexes 0 to 8. Index 0 is kept blank and slots 1 to 8 hold entries.
' AddNewRecentProject and RemoveRecentProject rebuild slots 1 to 8 from a snapshot and match
' entries case-insensitively through ToUpper. Exceptions in these methods are swallowed silently,
' so a failing call can leave state partly updated. Option Compare Text makes plain string =
' comparisons in this file case-insensitive.
Option Compare Text
Imports System.Xml
Imports System.Xml.XPath
Public Class clsEpiphinyConfigurations
    '[SystemSettings]
    Private m_strTemplatePath As String
    Private m_strMainUITemplate As String
    Private m_strSystemUser As String
    Private m_intAiFolderSelectIndex As Integer
    Private m_strWorkingPath As String
    Private m_strWorkLogFolder As String
    Private m_strTempFolder As String
    Private m_blnHideInstantHelp As Boolean
    Private m_blnAskBeforeExit As Boolean
    Private m_blnPrintLogWhenExit As Boolean
    Private m_blnRunTalneLioWhenEpiphinyStarts As Boolean
    Private m_blnRunTalneLioWhenWindowsStarts As Boolean
    Private m_blnUsingSystemCurrent As Boolean
    Private m_blnSystemNewsOnly As Boolean
    Private m_blninstantVariable1 As Boolean
    Private m_blninstantVariable2 As Boolean
    ''' <summary>
    ''' Public ReadOnly, so it can be assigned only in the constructor; it is both the highest list
    ''' index and the number of usable slots, because slot 0 stays blank.
    ''' </summary>
    Public ReadOnly RecentProjectTotal As Integer
    ''' <summary>
    ''' Sized 0 to RecentProjectTotal by InitializeAll; slot 1 holds the most recent project.
    ''' </summary>
    Private m_strProjectList() As String
    Private m_strExeSamplingOptimizer As String
    Private m_strExeAquaTrueVue As String
    Private m_strExeSensorDataFastLane As String
    Private m_strExeEnviroInsite As String
    Private m_strUserProjectFolder As String
    Private m_strMyDocmentsFolder As String

#Region "Accessories"
    Property DefaultConfigTemplatePath() As String
        Get
            Return m_strTemplatePath
        End Get
        Set(ByVal Value As String)
            m_strTemplatePath = Value
        End Set
    End Property
    Property DefaultUserInterfaceTemplate() As String
        Get
            Return m_strMainUITemplate
        End Get
        Set(ByVal Value As String)
            m_strMainUITemplate = Value
        End Set
    End Property
    Property DefaultUserName() As String
        Get
            Return m_strSystemUser
        End Get
        Set(ByVal Value As String)
            m_strSystemUser = Value
        End Set
    End Property
    Property AiFolderSelectIndex() As Integer
        Get
            Return m_intAiFolderSelectIndex
        End Get
        Set(ByVal Value As Integer)
            m_intAiFolderSelectIndex = Value
        End Set
    End Property
    Property DefaultWorkingOnFolder() As String
        Get
            Return m_strWorkingPath
        End Get
        Set(ByVal Value As String)
            m_strWorkingPath = Value
        End Set
    End Property
    Property DefaultWorklogFolder() As String
        Get
            Return m_strWorkLogFolder
        End Get
        Set(ByVal Value As String)
            m_strWorkLogFolder = Value
        End Set
    End Property
    Property DefaultTempFolder() As String
        Get
            Return m_strTempFolder
        End Get

        Set(ByVal Value As String)
            m_strTempFolder = Value
        End Set
    End Property
    Property HideInstantHelp() As Boolean
        Get
            Return m_blnHideInstantHelp
        End Get
        Set(ByVal Value As Boolean)
            m_blnHideInstantHelp = Value
        End Set
    End Property
    Property AskBeforeExit() As Boolean
        Get
            Return m_blnAskBeforeExit
        End Get
        Set(ByVal Value As Boolean)
            m_blnAskBeforeExit = Value
        End Set
    End Property
    Property PrintLogWhenExit() As Boolean
        Get
            Return m_blnPrintLogWhenExit
        End Get
        Set(ByVal Value As Boolean)
            m_blnPrintLogWhenExit = Value
        End Set
    End Property
    Property RunTalneLioWhenEpiphinyStarts() As Boolean
        Get
            Return m_blnRunTalneLioWhenEpiphinyStarts
        End Get
        Set(ByVal Value As Boolean)
            m_blnRunTalneLioWhenEpiphinyStarts = Value
        End Set
    End Property
    Property RunTalneLioWhenWindowsStarts() As Boolean
        Get
            Return m_blnRunTalneLioWhenWindowsStarts
        End Get
        Set(ByVal Value As Boolean)
            m_blnRunTalneLioWhenWindowsStarts = Value
        End Set
    End Property
    Property UsingSystemCurrent() As Boolean
        Get
            Return m_blnUsingSystemCurrent
        End Get
        Set(ByVal Value As Boolean)
            m_blnUsingSystemCurrent = Value
        End Set
    End Property
    Property SystemNewsOnly() As Boolean
        Get
            Return m_blnSystemNewsOnly
        End Get
        Set(ByVal Value As Boolean)
            m_blnSystemNewsOnly = Value
        End Set
    End Property
    Property InstantVariable1() As Boolean
        Get
            Return m_blninstantVariable1
        End Get
        Set(ByVal Value As Boolean)
            m_blninstantVariable1 = Value
        End Set
    End Property
    Property InstantVariable2() As Boolean
        Get
            Return m_blninstantVariable2
        End Get
        Set(ByVal Value As Boolean)
            m_blninstantVariable2 = Value
        End Set
    End Property
    Property RecentProjectList() As String()
        Get
            ' Returns the array itself, so callers who edit it change this list; the setter adopts
            ' the caller's array, and the add and remove methods expect it to hold at least
            ' RecentProjectTotal + 1 non-Nothing strings.
            Return m_strProjectList
        End Get
        Set(ByVal Value As String())
            m_strProjectList = Value
        End Set
    End Property
    Property ExeSamplingOptimizer() As String
        Get
            Return m_strExeSamplingOptimizer
        End Get
        Set(ByVal Value As String)
            m_strExeSamplingOptimizer = Value
        End Set
    End Property
    Property ExeAquaTrueVue() As String
        Get
            Return m_strExeAquaTrueVue
        End Get
        Set(ByVal Value As String)
            m_strExeAquaTrueVue = Value
        End Set
    End Property
    Property ExeSensorDataFastLane() As String
        Get
            Return m_strExeSensorDataFastLane
        End Get
        Set(ByVal Value As String)
            m_strExeSensorDataFastLane = Value
        End Set
    End Property
    Property ExeEnviroInsite() As String
        Get
            Return m_strExeEnviroInsite
        End Get
        Set(ByVal Value As String)
            m_strExeEnviroInsite = Value
        End Set
    End Property
    Public Property DefaultUserEpiphinyDirectoryRoot() As String
        Get
            Return m_strUserProjectFolder
        End Get
        Set(ByVal Value As String)
            m_strUserProjectFolder = Value
        End Set
    End Property
    Public ReadOnly Property DefaultMyDocumentFolder() As String
        Get
            ' Set only by InitializeAll, from the documents folder or its C: fallback.
            Return m_strMyDocmentsFolder
        End Get
    End Property
#End Region

    Public Sub New()
        ' Must come before InitializeAll, which sizes the recent list from this value.
        RecentProjectTotal = 8
        InitializeAll()
    End Sub

    Public Sub InitializeAll()
        ' Any exception below is swallowed silently, so every field after the failing step keeps
        ' its earlier value.
        Try
            ' -1 lies outside any zero-based index.
            m_intAiFolderSelectIndex = -1
            m_strMyDocmentsFolder = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal)
            ' Falls back in two steps: a diagnostic box and a second read of the same Personal
            ' folder, then, if that still does not exist, the drive root C:, to which later lines
            ' append backslash-prefixed names.
            If System.IO.Directory.Exists(m_strMyDocmentsFolder) = False Then
                MsgBox("step 1: Environment.SpecialFolder.Personal Folder: " & System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal) & vbCrLf _
                     & "step 1: Environment.SpecialFolder.MyDocuments Folder: " & System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal))
                m_strMyDocmentsFolder = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal)
                If System.IO.Directory.Exists(m_strMyDocmentsFolder) = False Then
                    MsgBox("step 2: Environment.SpecialFolder.Personal Folder Error: " & System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal) & vbCrLf _
                         & "step 2: Environment.SpecialFolder.MyDocuments Folder Error: " & System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal))
                    m_strMyDocmentsFolder = "C:"
                End If
            End If

            ' Every other default path below hangs off this folder; if it is absent the code only
            ' shows a diagnostic box and neither creates it nor stops.
            m_strUserProjectFolder = m_strMyDocmentsFolder & "\EPIPHINY"
            If System.IO.Directory.Exists(m_strUserProjectFolder) = False Then
                MsgBox("clsEpiphinyConfigurations" & vbCrLf & vbCrLf _
                     & "Environment.SpecialFolder.Personal Folder: " & vbCrLf & System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal) & vbCrLf _
                      & System.IO.Directory.Exists(System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal)) & vbCrLf & vbCrLf _
                      & "Environment.SpecialFolder.MyDocuments Folder: " & vbCrLf & System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal) & vbCrLf _
                      & System.IO.Directory.Exists(System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal)))
            End If

            ' Both templates sit in the System subfolder, for example
            ' <documents>\EPIPHINY\System\Epiphiny.xml.
            m_strTemplatePath = m_strUserProjectFolder & "\System\Epiphiny.xml"
            m_strMainUITemplate = m_strUserProjectFolder & "\System\MainUITemplate.xml"

            ' An empty Windows user name falls back to the literal User.
            If Len(System.Environment.UserName) = 0 Then
                m_strSystemUser = "User"
            Else
                m_strSystemUser = System.Environment.UserName
            End If

            m_strWorkingPath = m_strUserProjectFolder & "\Projects"
            m_strWorkLogFolder = m_strUserProjectFolder & "\WorkLog"
            m_strTempFolder = m_strUserProjectFolder & "\Temp"
            m_blnHideInstantHelp = True

            m_blnAskBeforeExit = True
            m_blnPrintLogWhenExit = False
            m_blnRunTalneLioWhenEpiphinyStarts = False
            m_blnRunTalneLioWhenWindowsStarts = False
            m_blnUsingSystemCurrent = False
            m_blnSystemNewsOnly = True
            m_blninstantVariable1 = False
            m_blninstantVariable2 = False
            ' An upper bound of 8 gives 9 elements, 0 to 8, so slots 1 to 8 can be used directly
            ' with 1-based loops.
            ReDim m_strProjectList(RecentProjectTotal)
            ResetRecentProjectList()
            m_strExeSamplingOptimizer = ""
            m_strExeAquaTrueVue = ""
            m_strExeSensorDataFastLane = ""
            m_strExeEnviroInsite = ""
        Catch oErr As Exception

        End Try
    End Sub

    Public Sub ResetRecentProjectList()
        Dim i As Integer
        Try
            ' If the array is Nothing or shorter than RecentProjectTotal + 1, the exception is
            ' swallowed and the list is left partly cleared.
            m_strProjectList(0) = ""
            For i = 1 To RecentProjectTotal
                m_strProjectList(i) = ""
            Next
        Catch ErrExp As Exception

        End Try
    End Sub

    Public Sub AddNewRecentProject(ByVal strGivenItemValue As String)
        Dim i As Integer, j As Integer, strTempList() As String
        Try
            ' Takes a snapshot of slots 1 to N, then blanks them, so the rebuild below writes into
            ' an empty list.
            ReDim strTempList(RecentProjectTotal)
            strTempList(0) = ""
            For i = 1 To RecentProjectTotal
                strTempList(i) = Me.m_strProjectList(i)
                m_strProjectList(i) = ""
            Next

            ' The new item takes slot 1 and the other entries shift down from slot 2 in their old
            ' order, with copies of the new item skipped; adding B to [A, B, C] gives [B, A, C].
            j = 2
            m_strProjectList(1) = strGivenItemValue
            For i = 1 To RecentProjectTotal
                ' When none of the 8 entries matches, the eighth copy targets slot 9 and throws,
                ' and the silent catch ends the loop, so the oldest entry drops off; a Nothing
                ' slot or argument makes ToUpper throw and likewise stops the rebuild partway.
                If strGivenItemValue.ToUpper = strTempList(i).ToUpper Then
                Else
                    m_strProjectList(j) = strTempList(i)
                    j = j + 1
                End If
            Next
        Catch errNewProject As Exception

        End Try
    End Sub

    Public Sub RemoveRecentProject(ByVal strGivenItemValue As String)
        Dim i As Integer, j As Integer, strTempList() As String
        Try
            ReDim strTempList(RecentProjectTotal)
            ' Survivors are packed from slot 1 in their old order, so removing B from [A, B, C]
            ' gives [A, C] followed by blanks; every case-insensitive match goes, and an absent
            ' value leaves the order unchanged.
            j = 1
            strTempList(0) = ""
            For i = 1 To RecentProjectTotal
                strTempList(i) = Me.m_strProjectList(i)
                m_strProjectList(i) = ""
            Next
            For i = 1 To RecentProjectTotal
                If strGivenItemValue.ToUpper = strTempList(i).ToUpper Then
                Else
                    m_strProjectList(j) = strTempList(i)
                    j = j + 1
                End If
            Next
        Catch errNewProject As Exception

        End Try
    End Sub

End Class
