' Holds the metadata of one limits file: its name and path, one major medium plus a list of
' further medium names, issue and audit details, comments, a group position and whether the file
' exists on disk. The constructor that takes a name and path resets every field, stores the name
' and path, then sets the availability flag from the disk. The parameterless constructor leaves
' availability False until SelfCheckAvailable is called. AddMediumName fills the major medium
' first and appends later distinct names to the other-medium array, which ClearAllMediums empties.
' Option Compare Text makes the = comparisons of strings here case-insensitive.
Option Compare Text

Public Class clsLimitsFile

    'Private variables of a LimitsFile
    Private m_strLimitsFileName As String
    Private m_strLimitsFilePath As String
    Private m_strMajorMedium As String
    ''' <summary>
    ''' Other medium names, never including the major medium. It stays Nothing until the first extra
    ''' name is added, and AllOtherMediumsTotal reports 0 in that state.
    ''' </summary>
    Private m_AllMediumNames() As String
    Private m_strIssuedDate As String
    Private m_strIssuedBy As String
    Private m_datCreatedOn As Date
    Private m_strCreatedBy As String
    Private m_datModifiedOn As Date
    Private m_strLastModifiedBy As String
    Private m_strComments As String
    ''' <summary>
    ''' Set only by SelfCheckAvailable, InitializeAll, the copy method or the LimitsFileAvailable
    ''' setter, so it is not refreshed when the path changes.
    ''' </summary>
    Private m_blnAsAvialable As Boolean
    ''' <summary>
    ''' Starts at -1 after InitializeAll.
    ''' </summary>
    Private m_intPosition As Integer

    '-----------------------------------------------------------------------
    'Public Constructors, Properties, Functions go here
    '-----------------------------------------------------------------------

    'Basic Constructors
    Public Sub New()
        InitializeAll()
    End Sub

    Public Sub New(ByVal GivenName As String, ByVal GivenPath As String)
        ' InitializeAll must run before the assignments below, otherwise it would wipe the given
        ' name and path.
        InitializeAll()
        m_strLimitsFileName = GivenName
        m_strLimitsFilePath = GivenPath
        'NOTE: FILE CONTENT IS NOT CHECKED DURING CONSTRUCTION TO AVOID CIRCULARIZE DUE TO UNINITIALIZED CLASSES -> FOR PERFORMANCE REASONS
        SelfCheckAvailable()
    End Sub

    'Basic Properties
    Public Property LimitsFileName() As String
        Get
            Return m_strLimitsFileName
        End Get
        Set(ByVal value As String)
            m_strLimitsFileName = value
        End Set
    End Property

    Public Property LimitsFilePath() As String
        Get
            Return m_strLimitsFilePath
        End Get
        Set(ByVal value As String)
            ' Changing the path does not re-run SelfCheckAvailable, so LimitsFileAvailable keeps
            ' its old value until that is called.
            m_strLimitsFilePath = value
        End Set
    End Property

    Public Property MajorMedium() As String
        Get
            Return m_strMajorMedium
        End Get
        Set(ByVal value As String)
            m_strMajorMedium = value
        End Set
    End Property

    ''' <summary>
    ''' Hands out and accepts the array reference itself, so changing elements through it changes
    ''' this object's names.
    ''' </summary>
    Public Property AllMediumValues() As String()
        Get
            Return m_AllMediumNames
        End Get
        Set(ByVal value As String())
            m_AllMediumNames = value
        End Set
    End Property

    Public Property IssuedDate() As String
        Get
            Return m_strIssuedDate
        End Get
        Set(ByVal value As String)
            m_strIssuedDate = value
        End Set
    End Property

    Public Property IssuedBy() As String
        Get
            Return m_strIssuedBy
        End Get
        Set(ByVal value As String)
            m_strIssuedBy = value
        End Set
    End Property

    Public Property CreatedOn() As Date
        Get
            Return m_datCreatedOn
        End Get
        Set(ByVal value As Date)
            m_datCreatedOn = value
        End Set
    End Property

    Public Property CreatedBy() As String
        Get
            Return m_strCreatedBy
        End Get
        Set(ByVal value As String)
            m_strCreatedBy = value
        End Set
    End Property

    Public Property LastModifiedOn() As Date
        Get
            Return m_datModifiedOn
        End Get
        Set(ByVal value As Date)
            m_datModifiedOn = value
        End Set
    End Property

    Public Property LastModifiedBy() As String
        Get
            Return m_strLastModifiedBy
        End Get
        Set(ByVal value As String)
            m_strLastModifiedBy = value
        End Set
    End Property

    Public Property Comments() As String
        Get
            Return m_strComments
        End Get
        Set(ByVal value As String)
            m_strComments = value
        End Set
    End Property

    Public Property LimitsFileAvailable() As Boolean
        Get
            Return m_blnAsAvialable
        End Get
        Set(ByVal value As Boolean)
            m_blnAsAvialable = value
        End Set
    End Property
    Public Property GroupPosition() As Integer
        Get
            Return m_intPosition
        End Get
        Set(ByVal value As Integer)
            m_intPosition = value
        End Set
    End Property

    'ADDED: 2012 12 18

    'Treat AllOtherNamesTotal as Read-only and Auto read from AllOtherMedNames
    Public ReadOnly Property AllOtherMediumsTotal() As Integer
        Get
            If m_AllMediumNames Is Nothing Then
                Return 0
            Else
                ' Counts only the other mediums; the major medium is not included.
                Return m_AllMediumNames.Length
            End If
        End Get
    End Property

    'Public Methods
    Public Overrides Function ToString() As String
        ' Yields the file name, so the object shows by that name wherever it is rendered as text.
        Return m_strLimitsFileName
    End Function

    Public Sub InitializeAll()
        m_strLimitsFileName = ""
        m_strLimitsFilePath = ""
        m_strMajorMedium = ""
        m_AllMediumNames = Nothing
        m_strIssuedDate = ""
        m_strIssuedBy = ""
        ' Both timestamps are reset to the current time, so each call to InitializeAll restamps
        ' creation and modification.
        m_datCreatedOn = Now
        m_strCreatedBy = ""
        m_datModifiedOn = Now
        m_strLastModifiedBy = ""
        m_strComments = ""
        m_blnAsAvialable = False
        m_intPosition = -1
    End Sub

    Public Sub CopyLimistFilePropertiesFrom(ByVal objTargetLimitsFile As clsLimitsFile)
        m_strLimitsFileName = objTargetLimitsFile.LimitsFileName
        m_strLimitsFilePath = objTargetLimitsFile.LimitsFilePath
        m_strMajorMedium = objTargetLimitsFile.MajorMedium
        ' The array reference is shared with the source, not cloned. AddMediumName replaces the
        ' array through ReDim Preserve, so names added later to either object do not show up in
        ' the other.
        m_AllMediumNames = objTargetLimitsFile.AllMediumValues
        m_strIssuedDate = objTargetLimitsFile.IssuedDate
        m_strIssuedBy = objTargetLimitsFile.IssuedBy
        m_datCreatedOn = objTargetLimitsFile.CreatedOn
        m_strCreatedBy = objTargetLimitsFile.CreatedBy
        m_datModifiedOn = objTargetLimitsFile.LastModifiedOn
        m_strLastModifiedBy = objTargetLimitsFile.LastModifiedBy
        m_strComments = objTargetLimitsFile.Comments
        m_blnAsAvialable = objTargetLimitsFile.LimitsFileAvailable
        m_intPosition = objTargetLimitsFile.GroupPosition
    End Sub

    'ADDED: 2010 10 04
    'SELF CHECK USE Method Constructor -> no need to check file path again and again
    'NOW ability to check individual Limits File Constructor only
    Public Sub SelfCheckAvailable()
        'Considers empty Path first
        If Len(m_strLimitsFilePath) = 0 Then
            ' An empty path never reaches File.Exists. A missing file, or one File.Exists cannot
            ' confirm, also gives False.
            m_blnAsAvialable = False
        ElseIf IO.File.Exists(m_strLimitsFilePath) Then
            m_blnAsAvialable = True
        Else
            m_blnAsAvialable = False
        End If
    End Sub

    'ADDED: 2013 02 22
    Public Sub AddMediumName(ByVal strGivenValue As String)
        'EXIT SUB if value is empty
        If Len(strGivenValue) = 0 Then Exit Sub
        'Check Major Level
        If Len(m_strMajorMedium) = 0 Then
            'Add to Major
            m_strMajorMedium = strGivenValue
            Exit Sub
        Else
            ' A repeat of the major medium in any letter case is ignored, e.g. "water" after major
            ' "Water".
            If strGivenValue.ToUpper = m_strMajorMedium.ToUpper Then Exit Sub
        End If
        'Initialize variable to add to OtherCase
        Dim blnAdd2OtherMed As Boolean = True
        'Check OtherNames Level
        If m_AllMediumNames Is Nothing Then
            'Check Existed Other Add to Other
            'Add to other
            ReDim m_AllMediumNames(0)
            ' The first other name creates a one-element array.
            m_AllMediumNames(0) = strGivenValue
        Else
            Dim intCurrentLength As Integer = m_AllMediumNames.Length
            'Avoid dublication
            For i As Integer = 0 To m_AllMediumNames.Length - 1
                ' A case-insensitive match against an existing other name leaves the array
                ' unchanged.
                If strGivenValue.ToUpper = m_AllMediumNames(i).ToUpper Then
                    'If already existed then
                    'Do not add Other
                    blnAdd2OtherMed = False
                    'Actually, exit here
                    Exit Sub
                End If
            Next
            'Add to existed Other Medium Names
            'if not already existed
            If blnAdd2OtherMed Then
                ' The upper bound becomes the old length, so the array grows by one and
                ' intCurrentLength is the index of the new slot. Example: ["Soil","Air"] has
                ' length 2, the bounds become 0 To 2 and the new name goes at index 2. Trace:
                ' adding "Water", "Soil", "water", "Air" gives major "Water" and others
                ' ["Soil","Air"].
                ReDim Preserve m_AllMediumNames(0 To m_AllMediumNames.Length)
                m_AllMediumNames(intCurrentLength) = strGivenValue
            End If
        End If
    End Sub

    Public Sub ClearAllMediums()
        ' Only the other mediums are cleared; MajorMedium keeps its value.
        m_AllMediumNames = Nothing
    End Sub
End Class
