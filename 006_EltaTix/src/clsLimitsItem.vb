' Holds a single limit entry: regulation name, parameter name and CAS, a numeric limit value,
' medium, unit, qualifier, status and comments. Every constructor runs InitializeAll first, so any
' field a constructor does not set is an empty string or zero instead of Nothing. CopyFrom
' duplicates all nine fields from another item, and ToString shows the parameter name.
Option Compare Text

Public Class clsLimitsItem
    'Contains 4 properties needs to compare with a given Location Object

    'Clean in version 1.0
    'The following public variables are in body now
    'Private variables of a LimitsFile
    Private m_LimitsName As String
    Private m_LimitsParameter As String
    Private m_LimitsParameterCAS As String
    Private m_LimitsMedium As String
    Private m_LimitsUnit As String
    ''' <summary>
    ''' A value of 0 is also the reset default, so a stored 0 cannot tell an unset limit from a real
    ''' zero limit.
    ''' </summary>
    Private m_LimitsValue As Double
    Private m_LimitsQualifier As String
    Private m_LimitsStatus As String
    Private m_LimitsItemComments As String

    'ADDED: 2013 03 13
    'Public constructors
    Public Sub New()
        InitializeAll()
    End Sub
    Public Sub New(ByVal GivenLimitsName As String, ByVal GivenParameterName As String, ByVal GivenValue As Double, ByVal GivenMedium As String, ByVal GivenUnit As String)
        ' Fields this overload does not take (CAS, qualifier, status, comments) stay as
        ' InitializeAll set them, as empty strings.
        InitializeAll()
        m_LimitsName = GivenLimitsName
        m_LimitsParameter = GivenParameterName
        m_LimitsValue = GivenValue
        m_LimitsMedium = GivenMedium
        m_LimitsUnit = GivenUnit
    End Sub
    'ADDED: 2013 03 26
    Public Sub New(ByVal GivenLimitsName As String, ByVal GivenParameterName As String, ByVal GivenParameterCAS As String, ByVal GivenValue As Double, ByVal GivenMedium As String, ByVal GivenUnit As String, ByVal GivenQualifier As String, ByVal GivenStatus As String, ByVal GivenComments As String)
        ' Uses the same reset-first order as the shorter overload, but here every field is taken
        ' from the arguments.
        InitializeAll()
        m_LimitsName = GivenLimitsName
        m_LimitsParameter = GivenParameterName
        m_LimitsParameterCAS = GivenParameterCAS
        m_LimitsValue = GivenValue
        m_LimitsMedium = GivenMedium
        m_LimitsUnit = GivenUnit
        m_LimitsQualifier = GivenQualifier
        m_LimitsStatus = GivenStatus
        m_LimitsItemComments = GivenComments
    End Sub

    'Basic Properties
    Public Property RegulationName() As String
        Get
            ' RegulationName reads and writes m_LimitsName.
            Return m_LimitsName
        End Get
        Set(ByVal value As String)
            m_LimitsName = value
        End Set
    End Property

    Public Property ParameterName() As String
        Get
            Return m_LimitsParameter
        End Get
        Set(ByVal value As String)
            m_LimitsParameter = value
        End Set
    End Property

    Public Property ParameterCas() As String
        Get
            Return m_LimitsParameterCAS
        End Get
        Set(ByVal value As String)
            m_LimitsParameterCAS = value
        End Set
    End Property
    'ADDED: 2013 02 22
    Public Property LimitsValue() As Double
        Get
            Return m_LimitsValue
        End Get
        Set(ByVal value As Double)
            m_LimitsValue = value
        End Set
    End Property

    Public Property LimitsMedium() As String
        Get
            Return m_LimitsMedium
        End Get
        Set(ByVal value As String)
            m_LimitsMedium = value
        End Set
    End Property
    'ADDED: 2013 02 22
    Public Property LimitsUnit() As String
        Get
            Return m_LimitsUnit
        End Get
        Set(ByVal value As String)
            m_LimitsUnit = value
        End Set
    End Property
    'ADDED: 2013 03 29
    Public Property LimitsQualifier() As String
        Get
            Return m_LimitsQualifier
        End Get
        Set(ByVal value As String)
            m_LimitsQualifier = value
        End Set
    End Property
    'ADDED: 2013 04 15
    Public Property LimitsStatus() As String
        Get
            Return m_LimitsStatus
        End Get
        Set(ByVal value As String)
            m_LimitsStatus = value
        End Set
    End Property
    'ADDED: 2013 04 15
    Public Property LimitsComments() As String
        Get
            Return m_LimitsItemComments
        End Get
        Set(ByVal value As String)
            m_LimitsItemComments = value
        End Set
    End Property

    'ADDED: 2013 04 16
    Public ReadOnly Property MixedMedium() As String
        Get
            ' Fixed text that does not depend on the item's own fields; LimitsMedium is not
            ' consulted.
            Return "Mixed (All)"
        End Get
    End Property
    Public Overrides Function ToString() As String
        ' Returns the parameter name, not the regulation name, when the item is shown as text.
        Return m_LimitsParameter
    End Function

    Public Sub CopyFrom(ByVal objGivenLimitItem As clsLimitsItem)
        ' Strings are immutable and LimitsValue is a Double, so after the copy the two items share
        ' no state that a later change to one could alter in the other.
        m_LimitsName = objGivenLimitItem.RegulationName
        m_LimitsParameter = objGivenLimitItem.ParameterName
        m_LimitsParameterCAS = objGivenLimitItem.ParameterCas
        m_LimitsValue = objGivenLimitItem.LimitsValue
        m_LimitsMedium = objGivenLimitItem.LimitsMedium
        m_LimitsUnit = objGivenLimitItem.LimitsUnit
        m_LimitsQualifier = objGivenLimitItem.LimitsQualifier
        m_LimitsStatus = objGivenLimitItem.LimitsStatus
        m_LimitsItemComments = objGivenLimitItem.LimitsComments
    End Sub

    Public Sub InitializeAll()
        m_LimitsName = ""
        m_LimitsParameter = ""
        m_LimitsParameterCAS = ""
        ' Reset to 0; see the note on m_LimitsValue.
        m_LimitsValue = 0
        m_LimitsMedium = ""
        m_LimitsUnit = ""
        m_LimitsQualifier = ""
        m_LimitsStatus = ""
        m_LimitsItemComments = ""
    End Sub
End Class
