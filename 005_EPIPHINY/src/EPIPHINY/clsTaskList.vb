' Describes one task entry: an index, a display name, a group name, a file path, and a selected
' and an original parameter and location from EltaTix. Field initializers create the four EltaTix
' objects before the constructor body runs, so InitializeAll can reset them in place when the
' constructor calls it. The file has no Option lines, so project-level settings apply.
Namespace EPIPHINY
Public Class clsTaskList
    Private m_intTaskIndex As Integer
    Private m_strDisplayName As String
    Private m_strGroupName As String
    Private m_strFilePath As String

    ''' <summary>
    ''' Two separate pairs are kept, so setting NeededParameter or NeededLocation does not replace
    ''' the original pair, and the reverse also holds.
    ''' </summary>
    Private m_objSelectParameter As New EltaTix.clsParameter
    Private m_objSelectLocation As New EltaTix.clsLocation

    Private m_objOriginalParameter As New EltaTix.clsParameter
    Private m_objOriginalLocation As New EltaTix.clsLocation

    Public Sub New()
        Call InitializeAll()
    End Sub

    Public Property TaskIndex() As Integer
        Get
            Return Me.m_intTaskIndex
        End Get
        Set(ByVal Value As Integer)
            Me.m_intTaskIndex = Value
        End Set
    End Property

    Public Property TaskDisplayName() As String
        Get
            Return Me.m_strDisplayName
        End Get
        Set(ByVal Value As String)
            Me.m_strDisplayName = Value
        End Set
    End Property

    Public Property NeededGroupName() As String
        Get
            Return Me.m_strGroupName
        End Get
        Set(ByVal Value As String)
            Me.m_strGroupName = Value
        End Set
    End Property

    Public Property NeededFilePath() As String
        Get
            Return Me.m_strFilePath
        End Get
        Set(ByVal Value As String)
            Me.m_strFilePath = Value
        End Set
    End Property

    Public Property NeededParameter() As EltaTix.clsParameter
        Get
            Return Me.m_objSelectParameter
        End Get
        Set(ByVal Value As EltaTix.clsParameter)
            Me.m_objSelectParameter = Value
        End Set
    End Property

    Public Property NeededLocation() As EltaTix.clsLocation
        Get
            Return Me.m_objSelectLocation
        End Get
        Set(ByVal Value As EltaTix.clsLocation)
            Me.m_objSelectLocation = Value
        End Set
    End Property

    Public Property NeededOriginalParameter() As EltaTix.clsParameter
        Get
            Return Me.m_objOriginalParameter
        End Get
        Set(ByVal Value As EltaTix.clsParameter)
            Me.m_objOriginalParameter = Value
        End Set
    End Property

    Public Property NeededOriginalLocation() As EltaTix.clsLocation
        Get
            Return Me.m_objOriginalLocation
        End Get
        Set(ByVal Value As EltaTix.clsLocation)
            Me.m_objOriginalLocation = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the display name as is, which is "" after InitializeAll rather than a placeholder
    ''' such as "N/A".
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Me.m_strDisplayName
    End Function

    ''' <summary>
    ''' Resets the scalar fields to 0 and "". Each EltaTix object is asked to reset itself instead
    ''' of being replaced with a new one.
    ''' </summary>
    Public Sub InitializeAll()
        Me.m_intTaskIndex = 0
        Me.m_strDisplayName = ""
        Me.m_strFilePath = ""
        Me.m_strGroupName = ""

        Me.m_objSelectParameter.InitializeAll()
        Me.m_objSelectLocation.InitializeAll()

        Me.m_objOriginalLocation.InitializeAll()
        Me.m_objOriginalParameter.InitializeAll()
    End Sub
End Class
End Namespace
