Option Compare Text

Imports System.IO


''' <summary>
''' Holds one downloadable file entry: a table, field and value triple identifying the record, plus
''' web path, local path and the file name taken from the local path.
''' </summary>
Public Class clsDownloadItem 'used both for Controller and Account
    Private m_TableName As String
    Private m_FieldName As String
    Private m_strValidValue As String
    Private m_strDescription As String
    Private m_strWebPath As String
    Private m_strLocalPath As String
    ''' <summary>
    ''' FieldFlag and ExtTempFlag are only stored, copied and reset in this class.
    ''' </summary>
    Private m_blnFlag As Boolean
    Private m_blnTempExternalFlag As Boolean
    ''' <summary>
    ''' Derived from the local path by PreSetValues and SetValuesByLocalPath, and SameUniquePathAs
    ''' compares on it.
    ''' </summary>
    Private m_strFileName As String


    Public Sub New()
        InitializeAll()
    End Sub

    Public Property FieldTableName() As String
        Get
            Return m_TableName
        End Get
        Set(ByVal value As String)
            m_TableName = value
        End Set
    End Property

    Public Property FieldName() As String
        Get
            Return m_FieldName
        End Get
        Set(ByVal value As String)
            m_FieldName = value
        End Set
    End Property

    Public Property FieldValidValue() As String
        Get
            Return m_strValidValue
        End Get
        Set(ByVal value As String)
            m_strValidValue = value
        End Set
    End Property

    Public Property WebPath() As String
        Get
            Return m_strWebPath
        End Get
        Set(ByVal value As String)
            m_strWebPath = value
        End Set
    End Property

    Public Property LocalPath() As String
        Get
            Return m_strLocalPath
        End Get
        Set(ByVal value As String)
            m_strLocalPath = value
        End Set
    End Property


    Public Property FieldDescription() As String
        Get
            Return m_strDescription
        End Get
        Set(ByVal value As String)
            m_strDescription = value
        End Set
    End Property

    Public Property FieldFlag() As Boolean
        Get
            Return m_blnFlag
        End Get
        Set(ByVal value As Boolean)
            m_blnFlag = value
        End Set
    End Property


    Public Property ExtTempFlag() As Boolean
        Get
            Return m_blnTempExternalFlag
        End Get
        Set(ByVal value As Boolean)
            m_blnTempExternalFlag = value
        End Set
    End Property

    Public Property FileName() As String
        Get
            Return m_strFileName
        End Get
        Set(ByVal value As String)
            m_strFileName = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the valid value, so anything that displays the item through ToString shows that
    ''' value rather than the file name.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return m_strValidValue
    End Function

    ''' <summary>
    ''' Sets every string to empty rather than Nothing, which the ToUpper calls in the comparison
    ''' methods rely on.
    ''' </summary>
    Public Sub InitializeAll()
        m_TableName = ""
        m_FieldName = ""
        m_strValidValue = ""
        m_strDescription = ""
        m_strWebPath = ""
        m_strLocalPath = ""
        m_blnFlag = False
        m_blnTempExternalFlag = False
        m_strFileName = ""

    End Sub

    Public Sub PreSetValues(ByVal strGivenTableName As String, ByVal strGivenFieldName As String, ByVal strGivenValidValue As String, ByVal strGivenWebPath As String, ByVal strGivenLocalPath As String, Optional ByVal strGivenDescription As String = "")
        ' Resetting first means fields not passed in, such as both flags, return to their defaults
        ' on every call.
        InitializeAll()
        m_TableName = strGivenTableName
        m_FieldName = strGivenFieldName
        m_strValidValue = strGivenValidValue
        m_strWebPath = strGivenWebPath
        m_strLocalPath = strGivenLocalPath
        ' Example: local path "C:\dl\map.pdf" gives FileName "map.pdf", while LocalPath keeps the
        ' full path.
        m_strFileName = Path.GetFileName(strGivenLocalPath)
        If Len(strGivenDescription) > 0 Then
            m_strDescription = strGivenDescription
        End If

    End Sub
    ''' <summary>
    ''' Unlike PreSetValues, this neither resets nor stores LocalPath. It only updates FileName, and
    ''' updates the description only when a non-empty one is given, so an empty argument keeps the
    ''' old description.
    ''' </summary>
    Public Sub SetValuesByLocalPath(ByVal strGivenLocalPath As String, Optional ByVal strGivenDescription As String = "")
        'may need web path
        m_strFileName = Path.GetFileName(strGivenLocalPath)
        If Len(strGivenDescription) > 0 Then
            m_strDescription = strGivenDescription
        End If

    End Sub
    Public Sub CopyFrom(ByVal objTemp As clsDownloadItem)
        ' Exceptions are swallowed, so a Nothing argument fails on the first read and leaves this
        ' object unchanged.
        Try
            m_TableName = objTemp.FieldTableName
            m_FieldName = objTemp.FieldName
            m_strValidValue = objTemp.FieldValidValue
            m_strDescription = objTemp.FieldDescription
            m_strWebPath = objTemp.WebPath
            m_strLocalPath = objTemp.LocalPath
            m_blnFlag = objTemp.FieldFlag
            m_blnTempExternalFlag = objTemp.ExtTempFlag
            m_strFileName = objTemp.FileName
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Matches on table, field and value only, ignoring case. Paths, file name, description and
    ''' flags are not compared, so Tickets/ID/a1 matches TICKETS/id/A1.
    ''' </summary>
    Public Function SampleSameAs(ByVal objTemp As clsDownloadItem) As Boolean
        If m_TableName.ToUpper <> objTemp.FieldTableName.ToUpper Then Return False
        If m_FieldName.ToUpper <> objTemp.FieldName.ToUpper Then Return False
        If m_strValidValue.ToUpper <> objTemp.FieldValidValue.ToUpper Then Return False
        Return True
    End Function
    ''' <summary>
    ''' Two items match when file name and description agree. Table, field, value and web path play
    ''' no part.
    ''' </summary>
    Public Function SameUniquePathAs(ByVal objTemp As clsDownloadItem) As Boolean
        'does not involve local path
        If m_strFileName.ToUpper = objTemp.FileName.ToUpper Then
            ' Option Compare Text makes this = case-insensitive as well, so "Map.PDF" with
            ' description "Q1" matches "map.pdf" with "q1".
            If m_strDescription = objTemp.FieldDescription Then
                Return True
            End If
        End If
        Return False
    End Function
End Class
