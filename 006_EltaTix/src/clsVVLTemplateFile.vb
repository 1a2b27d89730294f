' Holds one selected template file path together with the chosen table name, field name, list
' position and two flags. The caller sets these values through properties, then uses
' TemplatePathIsValid to check the file on disk. CopyFrom transfers every value from another
' instance, and SimplyAsSameAs checks all six values for equality. Option Compare Text makes the
' string comparisons in this file case-insensitive, so SimplyAsSameAs also ignores case.
Option Compare Text
Option Explicit On 
Option Strict On


Imports System.Data.SqlClient

Public Class clsVVLTemplateFile

    Dim m_strSelectedGroupPath As String
    Dim m_strSelectedFieldTableName As String
    Dim m_strSelectedFieldName As String
    Dim m_blnSelectedValueChanged As Boolean
    Dim m_intSelectedItemPosition As Integer
    Dim m_SelectedSaveUpdated As Boolean

    Public Sub New()

        InitializeAll()

    End Sub

    ''' <summary>
    ''' The path is stored exactly as given after InitializeAll has run, so a Nothing argument stays
    ''' Nothing until TemplatePath is next read.
    ''' </summary>
    Public Sub New(ByVal strGivenTemplatePath As String)

        InitializeAll()

        m_strSelectedGroupPath = strGivenTemplatePath

    End Sub

    Public Property TemplatePath() As String

        Get

            ' The getter replaces a stored Nothing with an empty string, so callers of
            ' TemplatePath never receive Nothing.
            If m_strSelectedGroupPath Is Nothing Then

                m_strSelectedGroupPath = ""

            End If

            Return m_strSelectedGroupPath

        End Get
        Set(value As String)

            m_strSelectedGroupPath = value

        End Set

    End Property

    Public ReadOnly Property TemplatePathIsValid() As Boolean
        Get

            ' An empty path returns False without touching the file system; otherwise File.Exists
            ' decides, and it also returns False for a directory or a path that cannot be checked.
            If Len(TemplatePath) = 0 Then

                Return False

            End If

            Return System.IO.File.Exists(TemplatePath)

        End Get
    End Property


    Public Property SelectedTableName() As String

        Get

            Return m_strSelectedFieldTableName

        End Get
        Set(value As String)

            m_strSelectedFieldTableName = value

        End Set

    End Property


    Public Property SelectedFieldName() As String

        Get

            Return m_strSelectedFieldName

        End Get
        Set(value As String)

            m_strSelectedFieldName = value

        End Set

    End Property

    Public Property ValidValueChanged() As Boolean

        Get

            Return m_blnSelectedValueChanged

        End Get
        Set(value As Boolean)

            m_blnSelectedValueChanged = value

        End Set

    End Property

    Public Property SelectedPosition() As Integer

        Get

            Return m_intSelectedItemPosition

        End Get
        Set(value As Integer)

            m_intSelectedItemPosition = value

        End Set

    End Property

    Public Property UserRequestSaveUpdatedVVL() As Boolean

        Get

            Return m_SelectedSaveUpdated

        End Get
        Set(value As Boolean)

            m_SelectedSaveUpdated = value

        End Set

    End Property

    ''' <summary>
    ''' Returning the path lets a list control or a string conversion show the file path rather than
    ''' the type name.
    ''' </summary>
    Public Overrides Function ToString() As String

        Return TemplatePath

    End Function


    ''' <summary>
    ''' Both constructors call this method, so every string field starts as an empty string rather
    ''' than Nothing.
    ''' </summary>
    Public Sub InitializeAll()

        m_strSelectedGroupPath = ""
        m_strSelectedFieldTableName = ""
        m_strSelectedFieldName = ""
        m_blnSelectedValueChanged = False
        m_intSelectedItemPosition = 0
        m_SelectedSaveUpdated = False

    End Sub

    ''' <summary>
    ''' The path is read through the TemplatePath getter, so a Nothing path on the source arrives
    ''' here as an empty string.
    ''' </summary>
    Public Sub CopyFrom(ByVal objTemp As clsVVLTemplateFile)

        m_strSelectedGroupPath = objTemp.TemplatePath
        m_strSelectedFieldTableName = objTemp.SelectedTableName
        m_strSelectedFieldName = objTemp.SelectedFieldName
        m_blnSelectedValueChanged = objTemp.ValidValueChanged
        m_intSelectedItemPosition = objTemp.SelectedPosition
        m_SelectedSaveUpdated = objTemp.UserRequestSaveUpdatedVVL

    End Sub

    ''' <summary>
    ''' Values are compared one at a time, and the first mismatch returns False. For example,
    ''' "C:\A.xml" and "c:\a.XML" with the same table, field, position and flags give True.
    ''' </summary>
    Public Function SimplyAsSameAs(ByVal objTemp As clsVVLTemplateFile) As Boolean

        If TemplatePath.ToUpper <> objTemp.TemplatePath.ToUpper Then

            Return False

        End If

        ' Table and field names are read directly rather than through a getter that guards them,
        ' so they must not be Nothing on either object.
        If m_strSelectedFieldTableName.ToUpper <> objTemp.SelectedTableName.ToUpper Then

            Return False

        End If

        If m_strSelectedFieldName.ToUpper <> objTemp.SelectedFieldName.ToUpper Then

            Return False

        End If

        If m_blnSelectedValueChanged <> objTemp.ValidValueChanged Then

            Return False

        End If

        If m_intSelectedItemPosition <> objTemp.SelectedPosition Then

            Return False

        End If

        If m_SelectedSaveUpdated <> objTemp.UserRequestSaveUpdatedVVL Then

            Return False

        End If


        Return True

    End Function


End Class
