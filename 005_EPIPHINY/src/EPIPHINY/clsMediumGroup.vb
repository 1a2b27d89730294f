' Keeps one medium group's name, path, calibration and default flags, list position and audit
' trail. Every constructor stamps the creator and last operator from
' modSystem.g_objEpiphinyConfig.DefaultUserName and both times from the clock, so that global
' configuration object must exist before any group is created. After construction, the name, path,
' calibrated and default setters re-stamp the operator and modification time themselves. The
' position and audit properties only store their value.
Option Strict On
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports EltaTix

Namespace EPIPHINY
Public Class clsMediumGroup
    Dim m_GroupName As String
    Dim m_GroupPath As String

    Dim m_Calibrated As Boolean
    Dim m_AsDefault As Boolean

    Dim m_Creator As String 'identify the creator of this medium group
    Dim m_CreatedTime As Date
    Dim m_Operator As String 'identify the last operator to this medium group
    Dim m_ModifiedTime As Date

    ''' <summary>
    ''' Stays -1 unless a constructor or GroupPosition supplies a position.
    ''' </summary>
    Dim m_Position As Integer

    Public Sub New()
        m_GroupName = ""
        m_GroupPath = ""

        m_Calibrated = False
        m_AsDefault = False

        m_Creator = modSystem.g_objEpiphinyConfig.DefaultUserName
        m_CreatedTime = VB.Now
        m_Operator = modSystem.g_objEpiphinyConfig.DefaultUserName
        m_ModifiedTime = VB.Now

        m_Position = -1
    End Sub

    Public Sub New(ByVal strName As String, ByVal strPath As String)
        m_GroupName = strName
        m_GroupPath = strPath

        m_Calibrated = False
        m_AsDefault = False

        m_Creator = modSystem.g_objEpiphinyConfig.DefaultUserName
        m_CreatedTime = VB.Now
        m_Operator = modSystem.g_objEpiphinyConfig.DefaultUserName
        m_ModifiedTime = VB.Now

        m_Position = -1
    End Sub

    Public Sub New(ByVal strName As String, ByVal strPath As String, ByVal intPosition As Integer)
        m_GroupName = strName
        m_GroupPath = strPath

        m_Calibrated = False
        m_AsDefault = False

        m_Creator = modSystem.g_objEpiphinyConfig.DefaultUserName
        m_CreatedTime = VB.Now
        m_Operator = modSystem.g_objEpiphinyConfig.DefaultUserName
        m_ModifiedTime = VB.Now

        m_Position = intPosition
    End Sub

    ''' <summary>
    ''' This is the only constructor that lets the caller set the calibrated and default flags. The
    ''' audit values still come from the configuration and the clock, not from arguments.
    ''' </summary>
    Public Sub New(ByVal strName As String, ByVal strPath As String, ByVal blnCalibrated As Boolean, ByVal blnAsDefault As Boolean, ByVal intPosition As Integer)
        m_GroupName = strName
        m_GroupPath = strPath

        m_Calibrated = blnCalibrated
        m_AsDefault = blnAsDefault

        m_Creator = modSystem.g_objEpiphinyConfig.DefaultUserName
        m_CreatedTime = VB.Now
        m_Operator = modSystem.g_objEpiphinyConfig.DefaultUserName
        m_ModifiedTime = VB.Now

        m_Position = intPosition
    End Sub

    Public Property GroupListName() As String
        Get
            Return m_GroupName
        End Get
        Set(ByVal Value As String)
            ' The stamp is applied on every assignment, even when the new value equals the old
            ' one. DefaultUserName is read each time, so a change to the configured name appears
            ' in the next stamp.
            m_GroupName = Value

            m_Operator = modSystem.g_objEpiphinyConfig.DefaultUserName
            ' VB.Now is already a Date, so CDate leaves the value unchanged.
            m_ModifiedTime = CDate(VB.Now)
        End Set
    End Property

    Public Property GroupListPath() As String
        Get
            Return m_GroupPath
        End Get
        Set(ByVal Value As String)
            m_GroupPath = Value

            m_Operator = modSystem.g_objEpiphinyConfig.DefaultUserName
            m_ModifiedTime = CDate(VB.Now)
        End Set
    End Property

    Public Property GroupListCalibrated() As Boolean
        Get
            Return m_Calibrated
        End Get
        Set(ByVal Value As Boolean)
            m_Calibrated = Value

            m_Operator = modSystem.g_objEpiphinyConfig.DefaultUserName
            m_ModifiedTime = CDate(VB.Now)
        End Set
    End Property

    Public Property GroupListAsDefault() As Boolean
        Get
            Return m_AsDefault
        End Get
        Set(ByVal Value As Boolean)
            m_AsDefault = Value

            m_Operator = modSystem.g_objEpiphinyConfig.DefaultUserName
            m_ModifiedTime = CDate(VB.Now)
        End Set
    End Property

    Public Property GroupPosition() As Integer
        Get
            Return m_Position
        End Get
        Set(ByVal Value As Integer)
            ' Unlike the four GroupList setters, assigning a position leaves the operator and
            ' modification time alone.
            m_Position = Value
        End Set
    End Property

    Public Property CreatedBy() As String
        Get
            Return m_Creator
        End Get
        Set(ByVal Value As String)
            m_Creator = Value
        End Set
    End Property

    Public Property CreatedOn() As Date
        Get
            Return m_CreatedTime
        End Get
        Set(ByVal Value As Date)
            m_CreatedTime = Value
        End Set
    End Property

    ''' <summary>
    ''' Assigning this directly replaces the automatic stamp until the next GroupList setter
    ''' overwrites it.
    ''' </summary>
    Public Property LastModifiedBy() As String
        Get
            Return m_Operator
        End Get
        Set(ByVal Value As String)
            m_Operator = Value
        End Set
    End Property

    Public Property LastModifiedOn() As Date
        Get
            Return m_ModifiedTime
        End Get
        Set(ByVal Value As Date)
            m_ModifiedTime = Value
        End Set
    End Property

    Public Overrides Function ToString() As String
        ' With Option Strict On, the length has to be compared to 0 explicitly. A Nothing or empty
        ' name has length 0 and gives "N/A".
        If VB.Len(m_GroupName) <> 0 Then
            Return m_GroupName
        Else
            Return "N/A"
        End If
    End Function

    ''' <summary>
    ''' Refreshes only the time; the operator stays as it was last stamped or assigned.
    ''' </summary>
    Public Sub SetLastModifiedTime()
        m_ModifiedTime = CDate(VB.Now)
    End Sub
End Class
End Namespace
