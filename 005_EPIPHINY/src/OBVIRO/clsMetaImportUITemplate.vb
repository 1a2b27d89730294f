' Holds one UI template entry (a type, a name and a template file path) with availability, default
' and system flags, and compares or displays such entries. Availability is not kept current by the
' setters. It is recomputed from whether the path names an existing file only when
' SelfCheckAvailable or ToString runs. Before either call, UITemplateAvailable returns whatever
' was last set or computed.
Namespace EPIPHINY
    Public Class clsMetaImportUITemplate
        '--template object
        '++added 07/01/2010
        Private m_strUIType As String
        Private m_strUIName As String
        Private m_strUITemplatePath As String

        Private m_blnAsAvailable As Boolean
        Private m_blnAsDefault As Boolean
        Private m_blnSystemFlag As Boolean

        ''' <summary>
        ''' After this constructor every string is empty and every flag is False.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            m_strUIType = ""
            m_strUIName = ""
            m_strUITemplatePath = ""

            InitializeAll()
        End Sub

        Public Sub New(ByVal strGivenType As String, ByVal strGivenName As String, ByVal strGivenPath As String)
            MyBase.New()
            ' InitializeAll has to run before the assignments, because running it afterwards would
            ' reset the given values back to empty strings.
            InitializeAll()
            m_strUIType = strGivenType
            m_strUIName = strGivenName
            m_strUITemplatePath = strGivenPath
        End Sub

        Public Property UIType() As String
            Get
                Return m_strUIType
            End Get
            Set(ByVal value As String)
                m_strUIType = value
            End Set
        End Property

        Public Property UIName() As String
            Get
                Return m_strUIName
            End Get
            Set(ByVal value As String)
                m_strUIName = value
            End Set
        End Property

        Public Property UITemplatePath() As String
            Get
                Return m_strUITemplatePath
            End Get
            Set(ByVal value As String)
                m_strUITemplatePath = value
            End Set
        End Property

        Public Property UITemplateAvailable() As Boolean
            Get
                Return m_blnAsAvailable
            End Get
            Set(ByVal value As Boolean)
                m_blnAsAvailable = value
            End Set
        End Property

        Public Property UITemplateAsDefault() As Boolean
            Get
                Return m_blnAsDefault
            End Get
            Set(ByVal value As Boolean)
                m_blnAsDefault = value
            End Set
        End Property

        Public Property UISystemFlag() As Boolean
            Get
                Return m_blnSystemFlag
            End Get
            Set(ByVal value As Boolean)
                m_blnSystemFlag = value
            End Set
        End Property

        ''' <summary>
        ''' Displaying the entry, for example in a list control, rechecks the file on disk and
        ''' updates UITemplateAvailable as a side effect. The name is returned whether or not the
        ''' file exists.
        ''' </summary>
        Public Overrides Function ToString() As String
            '--check availability
            SelfCheckAvailable()
            If UITemplateAvailable = False Then Return m_strUIName
            Return m_strUIName

        End Function

        ''' <summary>
        ''' Being public, this can be called on a live object, and it clears the path and all flags
        ''' as well as the name.
        ''' </summary>
        Public Sub InitializeAll()
            m_strUIType = ""
            m_strUIName = ""
            m_strUITemplatePath = ""

            m_blnAsAvailable = False
            m_blnAsDefault = False
            m_blnSystemFlag = False
        End Sub

        ''' <summary>
        ''' An empty path counts as unavailable without touching the disk. Otherwise File.Exists
        ''' decides, and it also returns False for invalid paths or ones the caller cannot access.
        ''' </summary>
        Public Sub SelfCheckAvailable()
            '--test the connection >>here just check if the file exist
            If Len(m_strUITemplatePath) = 0 Then
                m_blnAsAvailable = False
            Else
                If System.IO.File.Exists(m_strUITemplatePath) = True Then
                    m_blnAsAvailable = True
                Else
                    m_blnAsAvailable = False
                End If
            End If
        End Sub

        ''' <summary>
        ''' Text fields match case-insensitively, so Grid/C:\T\a.xml equals GRID/c:\t\A.XML when the
        ''' system flags are equal. Availability and default are ignored.
        ''' </summary>
        Public Function SameAs(ByVal objGiven As clsMetaImportUITemplate) As Boolean
            Try
                If UIName.ToUpper <> objGiven.UIName.ToUpper Then
                    Return False
                End If
                If UIType.ToUpper <> objGiven.UIType.ToUpper Then
                    Return False
                End If
                If UITemplatePath.ToUpper <> objGiven.UITemplatePath.ToUpper Then
                    Return False
                End If
                If UISystemFlag <> objGiven.UISystemFlag Then
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' A Nothing argument or Nothing field throws here, which shows a dialog and counts
                ' as not the same.
                MessageBox.Show(Err.Description, "error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End Try

        End Function

    End Class
End Namespace
