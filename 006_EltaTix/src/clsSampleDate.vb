''' <summary>
''' Holds a named sample date with a start, an end, a QA flag and a display switch, and formats the
''' start date as text. Every constructor first calls InitializeAll and then sets only the fields it
''' was given. Unset dates therefore stay at the default Date value, and the display switch stays on
''' the long format.
''' </summary>
Public Class clsSampleDate
    Private m_strDName As String
    Private m_datStart As Date
    Private m_datEnd As Date
    Private m_blnShowLong As Boolean
    Private m_blnQAFlag As Boolean

    Public Sub New()
        InitializeAll()
    End Sub

    Public Sub New(ByVal datStart As Date)
        InitializeAll()
        m_datStart = datStart
    End Sub

    Public Sub New(ByVal datStart As Date, ByVal blnFlag As Boolean)
        InitializeAll()
        m_datStart = datStart
        m_blnQAFlag = blnFlag
    End Sub

    Public Sub New(ByVal strName As String, ByVal datStart As Date, ByVal datEnd As Date)
        InitializeAll()
        m_strDName = strName
        m_datStart = datStart
        m_datEnd = datEnd
    End Sub

    Public Sub New(ByVal strName As String, ByVal datStart As Date, ByVal datEnd As Date, ByVal blnFlag As Boolean)
        InitializeAll()
        m_strDName = strName
        m_datStart = datStart
        m_datEnd = datEnd
        m_blnQAFlag = blnFlag
    End Sub

    Public Property Name() As String
        Get
            Name = m_strDName
        End Get
        Set(ByVal strValue As String)
            m_strDName = strValue
        End Set
    End Property

    Public Property StartDate() As Date
        Get
            StartDate = m_datStart
        End Get
        Set(ByVal datValue As Date)
            m_datStart = datValue
        End Set
    End Property

    Public Property EndDate() As Date
        Get
            EndDate = m_datEnd
        End Get
        Set(ByVal datValue As Date)
            m_datEnd = datValue
        End Set
    End Property

    Public Property QAFlag() As Boolean
        Get
            QAFlag = m_blnQAFlag
        End Get
        Set(ByVal blnValue As Boolean)
            m_blnQAFlag = blnValue
        End Set
    End Property

    Public Property ShowLongDateAndTime() As Boolean
        Get
            ShowLongDateAndTime = m_blnShowLong
        End Get
        Set(ByVal blnValue As Boolean)
            m_blnShowLong = blnValue
        End Set
    End Property

    Public Overrides Function ToString() As String
        'Format Me into String
        If m_datStart = Nothing Then Return ""

        ' Only the start date is rendered; EndDate and Name never appear. With ShowLongDateAndTime
        ' True, the default from InitializeAll, the result includes the time in the current
        ' culture's format, while False gives the short date alone. A start left at the default
        ' Date value yields an empty string.
        If m_blnShowLong Then
            Return m_datStart.ToString
        Else
            Return m_datStart.ToShortDateString
        End If
    End Function

    Public Sub InitializeAll()
        m_strDName = ""
        m_datStart = Nothing
        m_datEnd = Nothing
        m_blnQAFlag = False
        m_blnShowLong = True
    End Sub
End Class
