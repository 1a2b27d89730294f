' Holds a medium's name, unit name, category and remarks as strings. The constructors fill two or
' four of these values and set the rest to empty strings.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports EltaTix

Namespace EPIPHINY
Public Class clsMedium
    Private m_MediumName As String
    Private m_UnitName As String
    Private m_Category As String
    Private m_Remarks As String

    Public Sub New()
        m_MediumName = ""
        m_UnitName = ""
        m_Category = ""
        m_Remarks = ""
    End Sub

    ''' <summary>
    ''' The second argument is stored as the unit name; category and remarks start as "" rather than
    ''' Nothing.
    ''' </summary>
    Public Sub New(ByVal strName As String, ByVal strPath As String)
        m_MediumName = strName
        m_UnitName = strPath
        m_Category = ""
        m_Remarks = ""
    End Sub

    ''' <summary>
    ''' Every value is stored as passed, so any Nothing argument stays Nothing.
    ''' </summary>
    Public Sub New(ByVal strName As String, ByVal strPath As String, ByVal strClass As String, ByVal strRemarks As String)
        m_MediumName = strName
        m_UnitName = strPath

        m_Category = strClass
        m_Remarks = strRemarks
    End Sub

    Public Property MediumName() As String
        Get
            Return m_MediumName
        End Get
        Set(ByVal Value As String)
            m_MediumName = Value
        End Set
    End Property

    Public Property UnitName() As String
        Get
            Return m_UnitName
        End Get
        Set(ByVal Value As String)
            m_UnitName = Value
        End Set
    End Property

    Public Property Category() As String
        Get
            Return m_Category
        End Get
        Set(ByVal Value As String)
            m_Category = Value
        End Set
    End Property

    Public Property Remarks() As String
        Get
            Return m_Remarks
        End Get
        Set(ByVal Value As String)
            m_Remarks = Value
        End Set
    End Property

    ''' <summary>
    ''' Relies on Option Strict Off to treat the length as a condition. A length of 0 (Nothing or
    ''' "") gives "N/A"; any positive length returns the name, such as length 5 for "Water".
    ''' </summary>
    Public Overrides Function ToString() As String
        If VB.Len(m_MediumName) Then
            Return m_MediumName
        Else
            Return "N/A"
        End If
    End Function

End Class
End Namespace
