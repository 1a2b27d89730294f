' Holds one web news item: a text ID key plus category, subject, time, provider, title, headline,
' link and a red-alert flag, each behind a plain property. Both constructors call InitializeAll
' first, so every string starts empty, the flag starts False and the time starts at the moment of
' creation. The ID constructor then sets the key. LoadUpWebNews in the module builds one item per
' XML row that has an ID. CopyFrom copies another item field by field, and NewerThan orders two
' items by key text alone.
Option Compare Text
Option Explicit On

Imports System
Imports System.Data.OleDb
Imports System.Runtime.InteropServices


Public Class clsEpiphinyWebNews
    REM ********************************************************
    REM Variables
    REM ********************************************************
    Private m_strEpiphinyWebNewsID As String
    Private m_strNewsCategory As String
    Private m_strNewsSubjectName As String
    ''' <summary>
    ''' Set to Now by InitializeAll, so an item loaded from a row without a NewsTime value carries
    ''' the time it was created.
    ''' </summary>
    Private m_datNewsTime As Date
    Private m_strNewsProvider As String
    Private m_strNewsTitle As String
    Private m_strNewsHeadLine As String
    Private m_strNewsLink As String
    ''' <summary>
    ''' False unless the loaded row's NewsAsRedAlert text converts to True.
    ''' </summary>
    Private m_blnNewsAsRedAlert As Boolean
    REM ********************************************************
    REM Constructor for INTERNAL INIT
    REM ********************************************************
    Public Sub New()
        Call InitializeAll()
    End Sub
    REM ********************************************************
    REM Constructor for EXTERNAL INIT
    REM ********************************************************
    Public Sub New(ByVal strGivenNewsID As String)
        ' Defaults are set first and only the key is replaced, so the other fields stay empty
        ' until they are assigned.
        Call InitializeAll()
        REM VALUE IN (CONCEPT TABLE) 
        Me.m_strEpiphinyWebNewsID = strGivenNewsID
    End Sub
    REM ********************************************************
    REM Properties
    REM ********************************************************
    Public Property EpiphinyWebNewsID() As String
        Get
            Return m_strEpiphinyWebNewsID
        End Get
        Set(ByVal value As String)
            m_strEpiphinyWebNewsID = value
        End Set
    End Property
    Public Property NewsCategory() As String
        Get
            Return m_strNewsCategory
        End Get
        Set(ByVal value As String)
            m_strNewsCategory = value
        End Set
    End Property
    Public Property NewsSubjectName() As String
        Get
            Return m_strNewsSubjectName
        End Get
        Set(ByVal value As String)
            m_strNewsSubjectName = value
        End Set
    End Property
    Public Property NewsTime() As Date
        Get
            Return m_datNewsTime
        End Get
        Set(ByVal value As Date)
            m_datNewsTime = value
        End Set
    End Property
    Public Property NewsProvider() As String
        Get
            Return m_strNewsProvider
        End Get
        Set(ByVal value As String)
            m_strNewsProvider = value
        End Set
    End Property
    Public Property NewsTitle() As String
        Get
            Return m_strNewsTitle
        End Get
        Set(ByVal value As String)
            m_strNewsTitle = value
        End Set
    End Property
    Public Property NewsHeadLine() As String
        Get
            Return m_strNewsHeadLine
        End Get
        Set(ByVal value As String)
            m_strNewsHeadLine = value
        End Set
    End Property
    Public Property NewsLink() As String
        Get
            Return m_strNewsLink
        End Get
        Set(ByVal value As String)
            m_strNewsLink = value
        End Set
    End Property
    Public Property NewsAsRedAlert() As Boolean
        Get
            Return m_blnNewsAsRedAlert
        End Get
        Set(ByVal value As Boolean)
            m_blnNewsAsRedAlert = value
        End Set
    End Property
    REM ********************************************************
    REM toString
    REM ********************************************************
    Public Overrides Function ToString() As String
        ' An empty ID gives an empty string; otherwise the item displays as its ID.
        If Len(Me.m_strEpiphinyWebNewsID) <> 0 Then
            Return Me.m_strEpiphinyWebNewsID
        End If
        Return ""
    End Function
    REM ********************************************************
    REM Must assign values to avoid RUNTIME ERROR messages
    REM defines all class variables
    REM ********************************************************
    Public Sub InitializeAll()
            REM *************************************
            REM Data table content variables
            REM *************************************
            m_strEpiphinyWebNewsID = ""
            m_strNewsCategory = ""
            m_datNewsTime = Now()
            m_strNewsSubjectName = ""
            m_strNewsProvider = ""
            m_strNewsTitle = ""
            m_strNewsHeadLine = ""
            m_strNewsLink = ""
            m_blnNewsAsRedAlert = False
        End Sub

    REM ********************************************************
    REM COPY ITEM
    REM ********************************************************
    Public Sub CopyFrom(ByVal objTemp As clsEpiphinyWebNews)

        ' All nine fields are copied through objTemp's properties, and the key is copied too, so
        ' after the call both items compare as the same item.
        Me.m_strEpiphinyWebNewsID = objTemp.EpiphinyWebNewsID

            REM WebNews STRING
        Me.m_strNewsCategory = objTemp.NewsCategory
        Me.m_datNewsTime = objTemp.NewsTime
        Me.m_strNewsSubjectName = objTemp.NewsSubjectName
        Me.m_strNewsProvider = objTemp.NewsProvider
        Me.m_strNewsTitle = objTemp.NewsTitle
        Me.m_strNewsHeadLine = objTemp.NewsHeadLine
        Me.m_strNewsLink = objTemp.NewsLink

            REM WebNews BOOLEAN
        Me.m_blnNewsAsRedAlert = objTemp.NewsAsRedAlert

        End Sub


    ''' <summary>
    ''' The comparison is on ID text only, using Option Compare Text, so case is ignored and
    ''' characters are compared left to right, not as numbers. For example, "B9" is newer than "B10"
    ''' because 9 sorts after 1. Equal IDs give False, and NewsTime plays no part.
    ''' </summary>
    Public Function NewerThan(ByVal objTemp As clsEpiphinyWebNews) As Boolean
        REM UNIQUE KEY COMPARE
        If Me.m_strEpiphinyWebNewsID > objTemp.EpiphinyWebNewsID Then
            Return True
        End If
        Return False
    End Function

End Class
