' Holds fixed application-wide values: display strings, a UI number, a nested set of database
' table and query names, and the path of the user's documents folder. The constructor calls
' InitializeAll, which refills the table names and resolves the documents folder. Callers can call
' InitializeAll again to redo both. The table names live in one clsPubicTableName instance,
' created in a field initializer and handed out by TableName, so every caller reading TableName
' shares that object.
Option Compare Text
Imports System.IO
Public Class clsObviroPublicVariables
    Private m_StrCOMPANYNAME As String = "OBVIRO"
    Public ReadOnly Property EPI_COMPANYNAME() As String
        Get
            Return m_StrCOMPANYNAME
        End Get
    End Property
    Private m_StrPRODUCTNAME As String = "OBVIRO"
    Public ReadOnly Property EPI_PRODUCTNAME() As String
        Get
            Return m_StrPRODUCTNAME
        End Get
    End Property
    ''' <summary>
    ''' Field initializers run in declaration order, so m_StrCOMPANYNAME already holds its value
    ''' when this string is built. If this line were placed above it, the Nothing value would
    ''' concatenate as empty text and drop the company part.
    ''' </summary>
    Private m_StrCLAIM As String = "OBVIRO 2007 (R) " & m_StrCOMPANYNAME
    Public ReadOnly Property EPI_CLAIM() As String
        Get
            Return m_StrCLAIM
        End Get
    End Property
    Private m_intUIBigNumber As Integer = 1000
    Public ReadOnly Property UI_BigNumber() As Integer
        Get
            Return m_intUIBigNumber
        End Get
    End Property
    ''' <summary>
    ''' Created once per instance and returned as the same object on every read, so a later
    ''' InitializeAll resets the names for every holder of that reference.
    ''' </summary>
    Private m_objAllTableNames As clsPubicTableName = New clsPubicTableName
    Public ReadOnly Property TableName() As clsPubicTableName
        Get
            Return m_objAllTableNames
        End Get
    End Property
    ''' <summary>
    ''' Groups table and query names. Its fields start empty and get their values only in
    ''' InitializeAll. Because the constructor calls InitializeAll, a new instance is ready to read
    ''' at once.
    ''' </summary>
    Public Class clsPubicTableName
        Private m_StrTableName_tData As String = ""
        Private m_StrTableName_tLocation As String = ""
        Private m_StrTableName_tLayer As String = ""
        Private m_StrTableName_tLimits As String = ""
        Private m_StrTableName_tVVL As String = ""
        Private m_StrTLOCATION_Dynamic As String = ""
        Private m_StrTPARAMETER_Dynamic As String = ""
        Private m_StrTRESULT_Dynamic As String = ""
        Private m_strTEMPTABLENAME As String = ""
        Private m_strTEMPTABLENAME1 As String = ""
        Private m_strTEMPQUERYNAME As String = ""
        Public Sub New()
            MyBase.New()
            InitializeAll()
        End Sub
        Public Sub InitializeAll()
            m_StrTableName_tData = "tData"
            m_StrTableName_tLocation = "tSampleLocation"
            m_StrTableName_tLayer = "tLayer"
            m_StrTableName_tLimits = "tLimits"
            m_StrTableName_tVVL = "tVVL"

            m_StrTLOCATION_Dynamic = "tblSite_Dynamic"
            m_StrTPARAMETER_Dynamic = "tblParameter_Dynamic"
            m_StrTRESULT_Dynamic = "tblQueryResult_Dynamic"

            m_strTEMPTABLENAME = "EPItblTemp_"
            m_strTEMPTABLENAME1 = "tblShouldRemove"
            m_strTEMPQUERYNAME = "EPIqryTemp_"
        End Sub
        Public ReadOnly Property tData() As String
            Get
                Return m_StrTableName_tData
            End Get
        End Property
        Public ReadOnly Property tLocation() As String
            Get
                Return m_StrTableName_tLocation
            End Get
        End Property
        Public ReadOnly Property tLayer() As String
            Get
                Return m_StrTableName_tLayer
            End Get
        End Property
        Public ReadOnly Property tLimits() As String
            Get
                Return m_StrTableName_tLimits
            End Get
        End Property
        Public ReadOnly Property tVVL() As String
            Get
                Return m_StrTableName_tVVL
            End Get
        End Property
        Public ReadOnly Property tLocationDynamic() As String
            Get
                Return m_StrTLOCATION_Dynamic
            End Get
        End Property
        Public ReadOnly Property tParameterDynamic() As String
            Get
                Return m_StrTPARAMETER_Dynamic
            End Get
        End Property
        Public ReadOnly Property tResultDynamic() As String
            Get
                Return m_StrTRESULT_Dynamic
            End Get
        End Property
        Public ReadOnly Property TEMPTABLENAME() As String
            Get
                Return m_strTEMPTABLENAME
            End Get
        End Property
        Public ReadOnly Property TEMPTABLENAME1() As String
            Get
                Return m_strTEMPTABLENAME1
            End Get
        End Property
        Public ReadOnly Property TEMPQUERYNAME() As String
            Get
                Return m_strTEMPQUERYNAME
            End Get
        End Property

    End Class
    ''' <summary>
    ''' Assigned only inside InitializeAll, which the constructor runs, so it is set before any
    ''' caller can read Folder_MyDocument unless an exception interrupted the lookup.
    ''' </summary>
    Private m_MyDocumentFolder As String
    Public ReadOnly Property Folder_MyDocument() As String
        Get
            Return m_MyDocumentFolder
        End Get
    End Property
    Public Sub New()
        MyBase.New()
        InitializeAll()
    End Sub
    Public Overrides Function ToString() As String
        Return m_StrPRODUCTNAME
    End Function
    ''' <summary>
    ''' Resolves the documents folder with fallbacks. It tries the Personal special folder first,
    ''' then MyDocuments if that directory does not exist. If neither exists, it shows both paths in
    ''' a message box and settles on the bare drive string "C:".
    ''' </summary>
    Public Sub InitializeAll()
        Try
            ' Table names are refreshed before the folder lookup, so they are reset even if the
            ' folder steps later throw.
            m_objAllTableNames.InitializeAll()
            m_MyDocumentFolder = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
            If Not Directory.Exists(m_MyDocumentFolder) Then
                m_MyDocumentFolder = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
                If Not Directory.Exists(m_MyDocumentFolder) Then
                    MsgBox("Environment.SpecialFolder.Personal Folder Error: " & Environment.GetFolderPath(Environment.SpecialFolder.Personal) & vbCrLf & _
                                    "Environment.SpecialFolder.MyDocuments Folder Error: " & Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments))
                    m_MyDocumentFolder = "C:"
                End If
            End If
        Catch ex As Exception
            ' An exception only shows its message, and the folder field keeps whatever value was
            ' last assigned.
            MsgBox(Err.Description)
        End Try
    End Sub

End Class
