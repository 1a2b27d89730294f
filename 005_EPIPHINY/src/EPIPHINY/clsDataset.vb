' Holds the descriptive, configuration-template, permission, availability and audit values of one
' dataset as plain strings, booleans and dates; the only file-system access is an existence check.
' Both constructors run InitializeAll first, so every string starts as "" and both timestamps
' start at construction time. The two-argument form then overwrites only the name and path.
' SelfCheckAvailable derives the availability flag from the stored path. The two Copy methods
' overwrite this instance from another one, either completely or only its configuration part.
' Option Strict Off is what lets ToString use a string length directly as an If condition.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Namespace EPIPHINY
Public Class clsDataset
    Dim m_DatasetName As String
    Dim m_DatasetPath As String
    Dim m_DatasetFormat As String
    Dim m_DatasetPhase As String
    Dim m_DatasetDescription As String

    ''' <summary>
    ''' These five template strings, together with m_strMetaCfgFilePath, are the only values that
    ''' CopyDataSetConfigPropertiesFrom transfers.
    ''' </summary>
    Dim m_strDataConfigurationTemplate As String
    Dim m_strLocationConfigurationTemplate As String
    Dim m_strLayerConfigurationTemplate As String
    Dim m_strLimitsConfigurationTemplate As String
    Dim m_strVVLConfigurationTemplate As String

    Dim m_strMetaCfgFilePath As String

    Dim m_DatasetAccountTemplatePath As String
    Dim m_DatasetPermission As String

    ''' <summary>
    ''' SelfCheckAvailable sets this from the path, but the public setter can also store any value
    ''' without checking the file.
    ''' </summary>
    Dim m_DatasetAvailable As Boolean
    Dim m_DatasetAsDefault As Boolean

    Dim m_CreatedBy As String
    ''' <summary>
    ''' InitializeAll sets both this date and m_LastTimeModifiedOn to the current time, so a fresh
    ''' object reports its construction moment as both created and modified until they are assigned
    ''' or SetLastModifiedTime runs.
    ''' </summary>
    Dim m_CreatedOn As Date

    Dim m_LastTimeModifiedBy As String
    Dim m_LastTimeModifiedOn As Date

    Dim m_DatasetFlag As Boolean

    Public Sub New()
        Call InitializeAll()
    End Sub

    ''' <summary>
    ''' InitializeAll must run before the two assignments; calling it afterwards would blank the
    ''' given name and path again.
    ''' </summary>
    Public Sub New(ByVal strGivenDatasetName As String, ByVal strGivenDatasetPath As String)
        Call InitializeAll()
        m_DatasetName = strGivenDatasetName
        m_DatasetPath = strGivenDatasetPath
    End Sub

    Public Property DatasetName() As String
        Get
            Return Me.m_DatasetName
        End Get
        Set(ByVal Value As String)
            Me.m_DatasetName = Value
        End Set
    End Property

    Public Property DatasetPath() As String
        Get
            Return m_DatasetPath
        End Get
        Set(ByVal Value As String)
            m_DatasetPath = Value
        End Set
    End Property

    Public Property DatasetFormat() As String
        Get
            Return m_DatasetFormat
        End Get
        Set(ByVal Value As String)
            m_DatasetFormat = Value
        End Set
    End Property

    Public Property DatasetPhase() As String
        Get
            Return m_DatasetPhase
        End Get
        Set(ByVal Value As String)
            m_DatasetPhase = Value
        End Set
    End Property

    Public Property DatasetDescription() As String
        Get
            Return m_DatasetDescription
        End Get
        Set(ByVal Value As String)
            m_DatasetDescription = Value
        End Set
    End Property

    Public Property MetaCfgFilePath() As String
        Get
            Return Me.m_strMetaCfgFilePath
        End Get
        Set(ByVal Value As String)
            Me.m_strMetaCfgFilePath = Value
        End Set
    End Property

    Public Property DataConfigurationTemplate() As String
        Get
            Return Me.m_strDataConfigurationTemplate
        End Get
        Set(ByVal Value As String)
            Me.m_strDataConfigurationTemplate = Value
        End Set
    End Property

    Public Property LocationConfigurationTemplate() As String
        Get
            Return Me.m_strLocationConfigurationTemplate
        End Get
        Set(ByVal Value As String)
            Me.m_strLocationConfigurationTemplate = Value
        End Set
    End Property

    Public Property LayerConfigurationTemplate() As String
        Get
            Return Me.m_strLayerConfigurationTemplate
        End Get
        Set(ByVal Value As String)
            Me.m_strLayerConfigurationTemplate = Value
        End Set
    End Property

    Public Property LimitsConfigurationTemplate() As String
        Get
            Return Me.m_strLimitsConfigurationTemplate
        End Get
        Set(ByVal Value As String)
            Me.m_strLimitsConfigurationTemplate = Value
        End Set
    End Property

    Public Property VVLConfigurationTemplate() As String
        Get
            Return Me.m_strVVLConfigurationTemplate
        End Get
        Set(ByVal Value As String)
            Me.m_strVVLConfigurationTemplate = Value
        End Set
    End Property

    Public Property DatasetAccountTemplatePath() As String
        Get
            Return m_DatasetAccountTemplatePath
        End Get
        Set(ByVal Value As String)
            m_DatasetAccountTemplatePath = Value
        End Set
    End Property

    Public Property DatasetPermission() As String
        Get
            Return m_DatasetPermission
        End Get
        Set(ByVal Value As String)
            m_DatasetPermission = Value
        End Set
    End Property
    Public Property DatasetAvailable() As Boolean
        Get
            Return m_DatasetAvailable
        End Get
        Set(ByVal Value As Boolean)
            m_DatasetAvailable = Value
        End Set
    End Property

    Public Property DatasetAsDefault() As Boolean
        Get
            Return m_DatasetAsDefault
        End Get
        Set(ByVal Value As Boolean)
            m_DatasetAsDefault = Value
        End Set
    End Property

    Public Property CreatedBy() As String
        Get
            Return m_CreatedBy
        End Get
        Set(ByVal Value As String)
            m_CreatedBy = Value
        End Set
    End Property

    Public Property CreatedOn() As Date
        Get
            Return m_CreatedOn
        End Get
        Set(ByVal Value As Date)
            m_CreatedOn = Value
        End Set
    End Property

    Public Property LastTimeModifiedBy() As String
        Get
            Return m_LastTimeModifiedBy
        End Get
        Set(ByVal Value As String)
            m_LastTimeModifiedBy = Value
        End Set
    End Property

    Public Property LastTimeModifiedOn() As Date
        Get
            Return m_LastTimeModifiedOn
        End Get
        Set(ByVal Value As Date)
            m_LastTimeModifiedOn = Value
        End Set
    End Property

    Public Property DatasetFlag() As Boolean
        Get
            Return m_DatasetFlag
        End Get
        Set(ByVal Value As Boolean)
            m_DatasetFlag = Value
        End Set
    End Property

    ''' <summary>
    ''' VB.Len gives 0 for Nothing or "", which converts to False and yields "N/A". Any other length
    ''' is nonzero and therefore True; for example, "Survey" has length 6 and is returned as is.
    ''' </summary>
    Public Overrides Function ToString() As String
        If VB.Len(m_DatasetName) Then
            Return m_DatasetName
        Else
            Return "N/A"
        End If
    End Function

    ''' <summary>
    ''' Only the timestamp changes; LastTimeModifiedBy keeps whatever value it had before.
    ''' </summary>
    Public Sub SetLastModifiedTime()
        m_LastTimeModifiedOn = VB.Now
    End Sub

    ''' <summary>
    ''' This method is public and can be called at any time. Calling it on an object already in use
    ''' also discards the name and path and moves the creation time to now, not just the optional
    ''' settings.
    ''' </summary>
    Public Sub InitializeAll()
        m_DatasetName = ""
        m_DatasetPath = ""
        m_DatasetFormat = ""
        m_DatasetPhase = ""
        m_DatasetDescription = ""

        m_strDataConfigurationTemplate = ""
        m_strLocationConfigurationTemplate = ""
        m_strLayerConfigurationTemplate = ""
        m_strLimitsConfigurationTemplate = ""
        m_strVVLConfigurationTemplate = ""

        m_strMetaCfgFilePath = ""

        m_DatasetAccountTemplatePath = ""
        m_DatasetPermission = ""

        m_DatasetAvailable = False
        m_DatasetAsDefault = False

        m_CreatedBy = ""
        m_CreatedOn = VB.Now

        m_LastTimeModifiedBy = ""
        m_LastTimeModifiedOn = VB.Now

        m_DatasetFlag = False
    End Sub

    ''' <summary>
    ''' Availability is recomputed rather than kept. A Nothing or empty path gives False without
    ''' touching the file system. Otherwise System.IO.File.Exists decides: it returns False for a
    ''' directory, an invalid path or a file the process cannot check, so such paths do not make
    ''' this call throw.
    ''' </summary>
    Public Sub SelfCheckAvailable()
        If Len(m_DatasetPath) = 0 Then
            m_DatasetAvailable = False
        ElseIf System.IO.File.Exists(m_DatasetPath) Then
            m_DatasetAvailable = True
        Else
            m_DatasetAvailable = False
        End If
    End Sub

    ''' <summary>
    ''' Copies every field through the source's public properties, including availability, audit
    ''' names and both dates, so the target ends up as a field-for-field duplicate. Nothing is
    ''' re-stamped with the current time. A Nothing source raises NullReferenceException at the
    ''' first read.
    ''' </summary>
    Public Sub CopyDataSetPropertiesFrom(ByVal objSource As clsDataset)
        m_DatasetName = objSource.DatasetName
        m_DatasetPath = objSource.DatasetPath
        m_DatasetFormat = objSource.DatasetFormat
        m_DatasetPhase = objSource.DatasetPhase
        m_DatasetDescription = objSource.DatasetDescription

        m_strDataConfigurationTemplate = objSource.DataConfigurationTemplate
        m_strLocationConfigurationTemplate = objSource.LocationConfigurationTemplate
        m_strLayerConfigurationTemplate = objSource.LayerConfigurationTemplate
        m_strLimitsConfigurationTemplate = objSource.LimitsConfigurationTemplate
        m_strVVLConfigurationTemplate = objSource.VVLConfigurationTemplate

        m_strMetaCfgFilePath = objSource.MetaCfgFilePath

        m_DatasetAccountTemplatePath = objSource.DatasetAccountTemplatePath
        m_DatasetPermission = objSource.DatasetPermission

        m_DatasetAvailable = objSource.DatasetAvailable
        m_DatasetAsDefault = objSource.DatasetAsDefault

        m_CreatedBy = objSource.CreatedBy
        m_CreatedOn = objSource.CreatedOn

        m_LastTimeModifiedBy = objSource.LastTimeModifiedBy
        m_LastTimeModifiedOn = objSource.LastTimeModifiedOn

        m_DatasetFlag = objSource.DatasetFlag
    End Sub

    ''' <summary>
    ''' Takes over only the five configuration templates and the meta configuration path, leaving
    ''' this dataset's name, path, flags and audit values untouched.
    ''' </summary>
    Public Sub CopyDataSetConfigPropertiesFrom(ByVal objSource As clsDataset)
        m_strDataConfigurationTemplate = objSource.DataConfigurationTemplate
        m_strLocationConfigurationTemplate = objSource.LocationConfigurationTemplate
        m_strLayerConfigurationTemplate = objSource.LayerConfigurationTemplate
        m_strLimitsConfigurationTemplate = objSource.LimitsConfigurationTemplate
        m_strVVLConfigurationTemplate = objSource.VVLConfigurationTemplate

        m_strMetaCfgFilePath = objSource.MetaCfgFilePath
    End Sub


End Class
End Namespace
