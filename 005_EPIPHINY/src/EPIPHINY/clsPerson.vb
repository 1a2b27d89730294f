Namespace EPIPHINY
''' <summary>
''' One contact of a project, as the ContactPerson rows of MetaUI\Contact.xml hold it (read by
''' frmProjectPanelContacts, edited on frmProjectPeopleNameCard, written by modGroup.SaveContacts).
''' </summary>
Public Class clsPerson

    ''' <summary>
    ''' Without explicit values the members number from 0, so Unknown is 0, Consulting 1, Lab 2 and
    ''' SubContractor 3; Unknown is also what an unset CompanyStyle field holds.
    ''' </summary>
    Public Enum CompanyStyle
        Unknown
        Consulting
        Lab
        SubContractor
    End Enum

    ''' <summary>
    ''' Every string field starts as "", so a new person's text properties return "" rather than
    ''' Nothing until a setter or CopyFrom stores something else.
    ''' </summary>
    Private m_strPersonName As String = ""
    ''' <summary>
    ''' Defaults to 0 when the parameterless constructor is used; nothing in the class checks that
    ''' IDs differ between persons.
    ''' </summary>
    Private m_intPersonID As Integer
    Private m_strPersonTitle As String = ""
    Private m_strPersonPicture As String = ""
    Private m_strPersonPhoneNum As String = ""
    Private m_strPersonCellNum As String = ""
    Private m_strPersonFax As String = ""
    Private m_strPersonEmail As String = ""
    Private m_strCompanyName As String = ""
    ''' <summary>
    ''' The explicit Unknown equals the enum's zero default, so it reads the same as leaving the
    ''' field uninitialised.
    ''' </summary>
    Private m_enuCompanyType As CompanyStyle = CompanyStyle.Unknown
    Private m_strCompanyWebSite As String = ""
    Private m_strCompanyAddress As String = ""
    Private m_strSimpleAddr As String = ""
    Private m_strAddrLine2 As String = ""
    Private m_strAddrCity As String = ""
    Private m_strAddrState As String = ""
    Private m_strZipCode As String = ""

    ''' <summary>
    ''' Declaring New(name, ID) removes Visual Basic's implicit parameterless constructor, so this
    ''' empty one is needed for callers that build a person field by field.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Sets only the name and ID; the other fifteen fields keep their "" or Unknown defaults.
    ''' </summary>
    Public Sub New(ByVal strGivenName As String, ByVal intGivenID As Integer)
        m_strPersonName = strGivenName
        m_intPersonID = intGivenID
    End Sub

    ''' <summary>
    ''' These properties store and return values unchanged, with no trimming or validation, so a
    ''' phone number, e-mail address or ZIP code is free text.
    ''' </summary>
    Public Property PersonName() As String
        Get
            Return m_strPersonName
        End Get
        Set(ByVal Value As String)
            m_strPersonName = Value
        End Set
    End Property
    Public Property PersonID() As Integer
        Get
            Return m_intPersonID
        End Get
        Set(ByVal Value As Integer)
            m_intPersonID = Value
        End Set
    End Property
    Public Property PersonTitle() As String
        Get
            Return m_strPersonTitle
        End Get
        Set(ByVal Value As String)
            m_strPersonTitle = Value
        End Set
    End Property
    ''' <summary>
    ''' Path of the picture file shown on the name card.
    ''' </summary>
    Public Property PersonPicture() As String
        Get
            Return m_strPersonPicture
        End Get
        Set(ByVal Value As String)
            m_strPersonPicture = Value
        End Set
    End Property
    Public Property PersonPhoneNum() As String
        Get
            Return m_strPersonPhoneNum
        End Get
        Set(ByVal Value As String)
            m_strPersonPhoneNum = Value
        End Set
    End Property
    Public Property PersonCellNum() As String
        Get
            Return m_strPersonCellNum
        End Get
        Set(ByVal Value As String)
            m_strPersonCellNum = Value
        End Set
    End Property
    Public Property PersonFax() As String
        Get
            Return m_strPersonFax
        End Get
        Set(ByVal Value As String)
            m_strPersonFax = Value
        End Set
    End Property
    Public Property PersonEmail() As String
        Get
            Return m_strPersonEmail
        End Get
        Set(ByVal Value As String)
            m_strPersonEmail = Value
        End Set
    End Property
    Public Property CompanyName() As String
        Get
            Return m_strCompanyName
        End Get
        Set(ByVal Value As String)
            m_strCompanyName = Value
        End Set
    End Property
    ''' <summary>
    ''' An enum field accepts any Integer cast to CompanyStyle, so a value outside the four named
    ''' members can be stored here and reach readers.
    ''' </summary>
    Public Property CompanyType() As CompanyStyle
        Get
            Return m_enuCompanyType
        End Get
        Set(ByVal Value As CompanyStyle)
            m_enuCompanyType = Value
        End Set
    End Property
    Public Property CompanyWebSite() As String
        Get
            Return m_strCompanyWebSite
        End Get
        Set(ByVal Value As String)
            m_strCompanyWebSite = Value
        End Set
    End Property
    ''' <summary>
    ''' CompanyAddress is kept apart from SimpleAddr, AddrLine2, AddrCity, AddrState and ZipCode;
    ''' setting one does not update the others.
    ''' </summary>
    Public Property CompanyAddress() As String
        Get
            Return m_strCompanyAddress
        End Get
        Set(ByVal Value As String)
            m_strCompanyAddress = Value
        End Set
    End Property
    ''' <summary>
    ''' First address line.
    ''' </summary>
    Public Property SimpleAddr() As String
        Get
            Return m_strSimpleAddr
        End Get
        Set(ByVal Value As String)
            m_strSimpleAddr = Value
        End Set
    End Property
    Public Property AddrLine2() As String
        Get
            Return m_strAddrLine2
        End Get
        Set(ByVal Value As String)
            m_strAddrLine2 = Value
        End Set
    End Property
    Public Property AddrCity() As String
        Get
            Return m_strAddrCity
        End Get
        Set(ByVal Value As String)
            m_strAddrCity = Value
        End Set
    End Property
    Public Property AddrState() As String
        Get
            Return m_strAddrState
        End Get
        Set(ByVal Value As String)
            m_strAddrState = Value
        End Set
    End Property
    Public Property ZipCode() As String
        Get
            Return m_strZipCode
        End Get
        Set(ByVal Value As String)
            m_strZipCode = Value
        End Set
    End Property

    ''' <summary>
    ''' Takes every value of the given person, its name and ID included.
    ''' </summary>
    Public Sub CopyFrom(ByVal objGivenPerson As clsPerson)
        ' Reads the source through its public properties; a Nothing argument throws on this first
        ' line before any field has changed. Each of the seventeen fields has a line here, so a
        ' new field needs one too.
        m_strPersonName = objGivenPerson.PersonName
        ' The ID is copied as well, so afterwards both objects carry the same PersonID.
        m_intPersonID = objGivenPerson.PersonID
        m_strPersonTitle = objGivenPerson.PersonTitle
        m_strPersonPicture = objGivenPerson.PersonPicture
        m_strPersonPhoneNum = objGivenPerson.PersonPhoneNum
        m_strPersonCellNum = objGivenPerson.PersonCellNum
        m_strPersonFax = objGivenPerson.PersonFax
        m_strPersonEmail = objGivenPerson.PersonEmail
        m_strCompanyName = objGivenPerson.CompanyName
        ' The enum is a value and the strings are immutable, so sharing them with the source does
        ' not tie later edits of one object to the other.
        m_enuCompanyType = objGivenPerson.CompanyType
        m_strCompanyWebSite = objGivenPerson.CompanyWebSite
        m_strCompanyAddress = objGivenPerson.CompanyAddress
        m_strSimpleAddr = objGivenPerson.SimpleAddr
        m_strAddrLine2 = objGivenPerson.AddrLine2
        m_strAddrCity = objGivenPerson.AddrCity
        m_strAddrState = objGivenPerson.AddrState
        m_strZipCode = objGivenPerson.ZipCode
    End Sub
End Class
End Namespace
